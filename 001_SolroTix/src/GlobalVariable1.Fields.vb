' Holds the program's process-wide state as Shared fields, so any form or module can store a
' user's choices (sheet and field names, status flags, query text, intermediate tables) and a
' later step can read them without passing arguments. There is no logic here: data moves only when
' one piece of code assigns a field and another reads it, so the writer must run before the
' reader, and old values stay until something overwrites them. Every ArrayList, List, DataTable
' and DataSet is created once, when the class is first used, and stays one shared object for all
' readers unless code assigns a new one. Many flags are Strings holding text such as "True",
' "False" or "No" rather than Booleans, so each test must match the exact text its writer stores.
Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Six numbered text slots, each read and written on its own. A slot that was never assigned
    ''' stays Nothing. In VB, comparing Nothing with "" using = gives True, but calling a String
    ''' member such as Trim or Length on it throws NullReferenceException, so readers must allow for
    ''' Nothing.
    ''' </summary>
    Public Shared TransposeTextBox1 As String = Nothing
    Public Shared TransposeTextBox2 As String = Nothing
    Public Shared TransposeTextBox3 As String = Nothing
    Public Shared TransposeTextBox4 As String = Nothing
    Public Shared TransposeTextBox5 As String = Nothing
    Public Shared TransposeTextBox6 As String = Nothing

    ''' <summary>
    ''' Numbered like the text slots above, but nothing here links slot N to column N. Any pairing
    ''' between the two series holds only if the code that fills them keeps it.
    ''' </summary>
    Public Shared TransposeColumnName1 As String = Nothing
    Public Shared TransposeColumnName2 As String = Nothing
    Public Shared TransposeColumnName3 As String = Nothing
    Public Shared TransposeColumnName4 As String = Nothing
    Public Shared TransposeColumnName5 As String = Nothing
    Public Shared TransposeColumnName6 As String = Nothing

    ''' <summary>
    ''' The base column is a single String, while the columns tied to it go in the ArrayList below.
    ''' </summary>
    Public Shared TransposeRows2Columns_BaseColumn As String = Nothing
    ''' <summary>
    ''' The list is created once and is never emptied by this class. A second run that only calls
    ''' Add appends to the first run's items unless Clear runs first. Items are stored as Object, so
    ''' readers cast them, for example with CStr.
    ''' </summary>
    Public Shared TransposeRows2Columns_AryNumericColumnToTranspose As New ArrayList

    Public Shared TransposeRows2Columns_BaseCol4NumericColumns As String = Nothing
    ''' <summary>
    ''' Works like the numeric-column list above, with the same rules: it is created once, it holds
    ''' Object items, and it must be cleared before it is refilled.
    ''' </summary>
    Public Shared TransposeRows2Columns_Ary_CriteriaToTranspose As New ArrayList

    Public Shared TransposeRows2Columns_GroupBy As String = Nothing


    Public Shared RegisterShtName As String = Nothing
    Public Shared RegisterNameAsPerSelection As String = Nothing
    ''' <summary>
    ''' Holds the address as plain text. It is not parsed or checked here, so readers get back
    ''' exactly the text that was stored.
    ''' </summary>
    Public Shared SelectedFilterCellAddr As String = Nothing
    ''' <summary>
    ''' Ary_SelectedMonthNames, Ary_Vch_MonthList and Ary_SelectedMonthList are three separate list
    ''' objects. Adding to or clearing one does not change the other two.
    ''' </summary>
    Public Shared Ary_SelectedMonthNames As New ArrayList
    Public Shared Ary_Vch_MonthList As New ArrayList
    ''' <summary>
    ''' These voucher status fields start as Nothing, not "False". A test for "True" and a test for
    ''' "False" both fail until something assigns a value.
    ''' </summary>
    Public Shared Vch_ConsolidateStatus As String = Nothing
    Public Shared Vch_AppendFilesStatus As String = Nothing
    Public Shared Vch_WrkbkSaveLocationStatus As String = Nothing
    Public Shared Vch_WrkbkSaveLocation As String = Nothing
    Public Shared Vch_WrkbkName As String = Nothing
    Public Shared Ary_SelectedMonthList As New ArrayList

    Public Shared DB_MonthWiseWBName As String = Nothing

    Public Shared XML2Excel_SummaryShtName As String = Nothing

    Public Shared AllGSTTransaction_DutiesAndTaxes As String = Nothing
    Public Shared AllGSTTransaction_SepWorkSheetStatus As String = Nothing

    Public Shared TallyNtOpen As String = Nothing

    Public Shared DB_OnlyOneParent As String = Nothing

    ''' <summary>
    ''' The status and the number are both kept as text, so RT_CountValidationNo and
    ''' RT_VarianceValidationNo must be converted, for example with CInt, before any arithmetic or
    ''' numeric comparison.
    ''' </summary>
    Public Shared RT_CountValidationStatus As String = Nothing
    Public Shared RT_CountValidationNo As String = Nothing

    Public Shared RT_VarianceValidationStatus As String = Nothing
    Public Shared RT_VarianceValidationNo As String = Nothing
    ''' <summary>
    ''' Holds a list of options as Object items, apart from the single-valued RT_ fields around it.
    ''' It must be cleared before a new selection is added.
    ''' </summary>
    Public Shared RT_SelectedOptionsList As New ArrayList
    Public Shared RT_Sparkline2Display As String = Nothing

    Public Shared Ary_ListOfCC As New ArrayList

    ''' <summary>
    ''' Starts as the text "False" rather than Nothing, so readers that compare it with "False" get
    ''' a match before any code has set it.
    ''' </summary>
    Public Shared CombineSheet_IncludeColumnStatus As String = "False"
    Public Shared CombineSheet_ColName As String = Nothing
    Public Shared Identify_DuplicatesColumnName As New ArrayList
    Public Shared Identify_BlankStatus As String = Nothing
    ''' <summary>
    ''' These four flags start with set text. Chk_MultipleInstanceStatus starts as "True" and the
    ''' other three as "No". The fields around them use "True"/"False" text instead, so each must be
    ''' compared with the words its own writer uses.
    ''' </summary>
    Public Shared Chk_MultipleInstanceStatus As String = "True"
    Public Shared Multiple_InstanceStatus As String = "No"
    Public Shared ExcelReplacedStatus As String = "No"
    Public Shared File_StoredInOneDrive As String = "No"


    ''' <summary>
    ''' Starts as "False" text, the same way as CombineSheet_IncludeColumnStatus, so it never reads
    ''' as Nothing.
    ''' </summary>
    Public Shared Auto_TCPro_Status As String = "False"

    Public Shared Ary_ComputeAndCompare As New ArrayList

    ''' <summary>
    ''' QuadrantsAnalysis_Status and QuadrantAnalysis_Status are two separate fields. Writing one
    ''' leaves the other unchanged. Both start as an empty String instead of Nothing, so String
    ''' members can be called on them without a null check.
    ''' </summary>
    Public Shared QuadrantsAnalysis_Status As String = ""
    Public Shared QuadrantAnalysis_Status As String = ""
    ''' <summary>
    ''' An Integer that starts at 0. Readers see 0 until code assigns another value.
    ''' </summary>
    Public Shared AppendFiles_IgnoreNoOfRows As Integer = 0
    ''' <summary>
    ''' Has no initializer, so like the other String fields it starts as Nothing.
    ''' </summary>
    Public Shared AppendFiles_NewLogicStatus As String
    ''' <summary>
    ''' AppendFiles_MatchedShtName, AppendFiles_MatchedColumnName and AppendFile_ShtNames are
    ''' separate lists. Nothing keeps their lengths or item order in step.
    ''' </summary>
    Public Shared AppendFiles_MatchedShtName As New ArrayList
    Public Shared AppendFiles_MatchedColumnName As New ArrayList
    Public Shared AppendFile_ShtNames As New ArrayList
    ''' <summary>
    ''' Uses "False" text, like the other append flags.
    ''' </summary>
    Public Shared AppendFileStatus As String = "False"

    ''' <summary>
    ''' Starts as an empty String rather than Nothing.
    ''' </summary>
    Public Shared Close_LoadingBox As String = ""

    Public Shared EC_ColumnStatisticsTab As String = Nothing
    Public Shared eCAATFamily_FuncName As String = Nothing
    ''' <summary>
    ''' One DataTable shared by every reader. Clear removes its rows but keeps its columns, and
    ''' Reset removes both, so refilling it with a different schema needs Reset or a new table. A
    ''' DataTable is only safe for reads from several threads at once. Writes from more than one
    ''' thread need outside locking.
    ''' </summary>
    Public Shared TopLast_Datatable As New DataTable
    Public Shared SamplingLoadFields As New ArrayList
    Public Shared RemoveSpecifiedChar_ExistingNewCol As String = Nothing
    Public Shared RemoveSpecifiedChar_NextLastCol As String = Nothing

    ''' <summary>
    ''' The two name lists here and the path below are filled separately. Code that treats them as
    ''' one selection must refill all three together.
    ''' </summary>
    Public Shared TrimAndClean_WorkbookNames As New ArrayList
    Public Shared TrimAndClean_WorksheetNames As New ArrayList
    Public Shared TrimAndClean_Filepath As String = Nothing


    Public Shared ByFiles_CloseFormStatus As String = Nothing
    Public Shared ECP_eLambda_Status As String = Nothing
    Public Shared IdentifyDupShtName As String = Nothing
    ''' <summary>
    ''' The template update flags start as "False" text, and the path, table, function and result
    ''' fields start as Nothing.
    ''' </summary>
    Public Shared SavedTemplate_ModifiedStatus As String = "False"
    Public Shared SavedTemplate_UpdateStatus As String = "False"
    Public Shared SavedTemplate_UpdateFilePath As String = Nothing
    Public Shared SavedTemplate_UpdateTblName As String = Nothing
    Public Shared SavedTemplate_UpdateFuncName As String = Nothing
    Public Shared SavedTemplate_UpdateResults As String = Nothing
    ''' <summary>
    ''' A list of Object items kept apart from the single-valued Modify_ and SavedTemplate_ strings
    ''' around it.
    ''' </summary>
    Public Shared Ary_SavedTemplateFuncName As New ArrayList
    Public Shared Modify_SavedTemplateName As String = Nothing
    Public Shared Modify_SavedTemplateFunctionName As String = Nothing
    Public Shared Modify_SaveTemplate_FuncName As String = Nothing
    ''' <summary>
    ''' The eLambda_ fields repeat the TrimAndClean_ layout: two name lists, a file path and a sheet
    ''' name. They are separate objects, so filling one set does not fill the other.
    ''' </summary>
    Public Shared eLambda_Status As String = Nothing
    Public Shared eLambda_WorkbookNames As New ArrayList
    Public Shared eLambda_WorksheetNames As New ArrayList
    Public Shared eLambda_Filepath As String = Nothing
    Public Shared eLambda_ActShtName As String = Nothing
    Public Shared Stratify_CountStatus As String = Nothing
    Public Shared Stratify_PercentageStatus As String = Nothing
    Public Shared SampleFunction_ShtName As String = Nothing
    Public Shared ConsolidateAppendStr As String = Nothing
    ''' <summary>
    ''' Despite the Num in its name, this is an ArrayList of Object items, while
    ''' ConsolidateAppendStr above is a single String.
    ''' </summary>
    Public Shared ConsolidateAppendNum As New ArrayList
    Public Shared EmailIds_SheetName As String = Nothing
    ''' <summary>
    ''' Both years are Strings, so they compare as text. Two four-digit texts sort the same way as
    ''' the numbers they hold, but a shorter text such as "999" sorts after "1000". Convert them
    ''' before comparing or subtracting.
    ''' </summary>
    Public Shared StartingYear As String = Nothing
    Public Shared EndingYear As String = Nothing
    Public Shared Monthly_ShtName As String = Nothing


    ''' <summary>
    ''' The numbered DB_Trendline series mixes types. Slots 9, 14 and 19 are ArrayLists and the rest
    ''' are Strings, so one loop cannot handle every number the same way.
    ''' </summary>
    Public Shared DB_Trendline1 As String = Nothing
    Public Shared DB_Trendline2 As String = Nothing
    Public Shared DB_Trendline3 As String = Nothing
    Public Shared DB_Trendline4 As String = Nothing
    Public Shared DB_Trendline5 As String = Nothing
    Public Shared DB_Trendline6 As String = Nothing
    Public Shared DB_Trendline7 As String = Nothing
    Public Shared DB_Trendline8 As String = Nothing
    ''' <summary>
    ''' One of three list slots in the numbered series. It is created once and keeps its items from
    ''' run to run unless cleared.
    ''' </summary>
    Public Shared DB_Trendline9 As New ArrayList
    Public Shared DB_Trendline10 As String = Nothing
    Public Shared DB_Trendline11 As String = Nothing
    Public Shared DB_Trendline12 As String = Nothing
    Public Shared DB_Trendline13 As String = Nothing
    Public Shared DB_Trendline14 As New ArrayList
    Public Shared DB_Trendline15 As String = Nothing
    Public Shared DB_Trendline16 As String = Nothing
    Public Shared DB_Trendline17 As String = Nothing
    Public Shared DB_Trendline18 As String = Nothing
    Public Shared DB_Trendline19 As New ArrayList
    Public Shared DB_Trendline20 As String = Nothing
    Public Shared DB_Trendline21 As String = Nothing
    ''' <summary>
    ''' The three trend-line status fields are Strings that start as Nothing. They are separate from
    ''' the numbered slots above.
    ''' </summary>
    Public Shared DB_Trendline_ParentStatus As String = Nothing
    Public Shared DB_Trendline_PrimaryGroupStatus As String = Nothing
    Public Shared DB_TrendLineStatus As String = Nothing
    Public Shared WNB_SaveLocation As String = Nothing
    ''' <summary>
    ''' A real Boolean, unlike the text flags around it, so it can be tested directly and reads
    ''' False until set.
    ''' </summary>
    Public Shared WNB_OpenWBookStatus As Boolean = False

    ''' <summary>
    ''' The activity-log workbook name, sheet name and file path are stored separately. Nothing here
    ''' checks that the path matches the workbook name.
    ''' </summary>
    Public Shared ActivityLogWrkBkName As String = Nothing
    Public Shared ActivityLogWrkShtName As String = Nothing
    Public Shared ActivityLogFilePath As String = Nothing

    Public Shared StratifySumOfTwoFlds As String = Nothing

    Public Shared SSD_DetailsStatus As String = Nothing
    Public Shared SSD_ExtractDataType As String = Nothing
    Public Shared TopLastDistinct As String = Nothing
    Public Shared OutlierType As String = Nothing
    Public Shared SSD_PrimaryShtName As String = Nothing
    Public Shared ClassifyOrGroupBy As String = Nothing
    Public Shared MultipleClassifyShtName As String = Nothing
    Public Shared SSD_CommonName As String = Nothing
    Public Shared SSD_DisplayFlds As String = Nothing
    ''' <summary>
    ''' The only list among the SSD_ fields. The other SSD_ fields hold single Strings.
    ''' </summary>
    Public Shared SSD_DrillDown As New ArrayList
    Public Shared SSD_ShtName As String = Nothing
    Public Shared HarmoniseSheetStatus As String = Nothing
    Public Shared GrowthFactorStatus As String = Nothing
    Public Shared SelectedCol_Rng As String = Nothing
    ''' <summary>
    ''' A row count held as text, so it must be converted, for example with CLng, before it is used
    ''' as a number.
    ''' </summary>
    Public Shared SelectedShtRowCount As String = Nothing
    ''' <summary>
    ''' Holds field selections as Object items in a list that is created once. It must be cleared
    ''' before each new selection.
    ''' </summary>
    Public Shared Ary_SelectedFields As New ArrayList
    Public Shared Retain_Sp_Char As String = Nothing
    Public Shared GroupByStatus As String = Nothing
    Public Shared CompareNColumn_Status As String = Nothing

    Public Shared Classify_CountPercentage As String = Nothing
    ''' <summary>
    ''' CompareNColumn_Sts and CompareNColumn_Status are two separate fields. Code that writes one
    ''' and reads the other will not see the value it wrote.
    ''' </summary>
    Public Shared CompareNColumn_Sts As String = Nothing
    Public Shared CompareNColumn_SecSheetName As String = Nothing
    Public Shared CompareNColumn_ThdSheetName As String = Nothing


    ''' <summary>
    ''' The mail settings below start as empty Strings, not Nothing. Mail_Port is text, so any API
    ''' that needs a numeric port needs a conversion first.
    ''' </summary>
    Public Shared Mail_Ids As New ArrayList
    Public Shared Mail_EmailId As String = ""
    Public Shared Mail_Password As String = ""
    Public Shared Mail_ServerName As String = ""
    Public Shared Mail_Port As String = ""
    Public Shared Mail_CertificateStatus As String = ""
    ''' <summary>
    ''' This ArrayList and the SelectedFileContent String below are separate storage. Filling one
    ''' does not fill the other.
    ''' </summary>
    Public Shared Mailing_SelectdeFileContent As New ArrayList
    Public Shared SelectedFileContent As String = Nothing
    Public Shared Mailing_Name As String = Nothing
    Public Shared Mailing_Subject As String = Nothing
    Public Shared Mailing_GenericAddressName As String = Nothing
    ''' <summary>
    ''' The generic mail body is split across four String slots numbered 1 to 4, which are filled
    ''' and read separately.
    ''' </summary>
    Public Shared Mailing_GenericMailBody1 As String = Nothing
    Public Shared Mailing_GenericMailBody2 As String = Nothing
    Public Shared Mailing_GenericMailBody3 As String = Nothing
    Public Shared Mailing_GenericMailBody4 As String = Nothing

    Public Shared Mailing_Signature As String = Nothing
    ''' <summary>
    ''' The attachment list is created once. Items from an earlier message stay in it unless it is
    ''' cleared before the next message is built.
    ''' </summary>
    Public Shared Mailing_Attachment As New ArrayList

    ''' <summary>
    ''' There are eight fixed CC slots and, below them, eight fixed BCC slots, apart from the
    ''' Mailing_CCMailIDs and Mailing_BccMailIDs lists. The slots and the lists are separate
    ''' storage, so code that uses both must keep them in agreement.
    ''' </summary>
    Public Shared Mailing_ToAddCC1 As String = Nothing
    Public Shared Mailing_ToAddCC2 As String = Nothing
    Public Shared Mailing_ToAddCC3 As String = Nothing
    Public Shared Mailing_ToAddCC4 As String = Nothing
    Public Shared Mailing_ToAddCC5 As String = Nothing
    Public Shared Mailing_ToAddCC6 As String = Nothing
    Public Shared Mailing_ToAddCC7 As String = Nothing
    Public Shared Mailing_ToAddCC8 As String = Nothing

    Public Shared Mailing_ToAddCC_Bcc1 As String = Nothing
    Public Shared Mailing_ToAddCC_Bcc2 As String = Nothing
    Public Shared Mailing_ToAddCC_Bcc3 As String = Nothing
    Public Shared Mailing_ToAddCC_Bcc4 As String = Nothing
    Public Shared Mailing_ToAddCC_Bcc5 As String = Nothing
    Public Shared Mailing_ToAddCC_Bcc6 As String = Nothing
    Public Shared Mailing_ToAddCC_Bcc7 As String = Nothing
    Public Shared Mailing_ToAddCC_Bcc8 As String = Nothing

    ''' <summary>
    ''' The CC and BCC status flags are Strings that start as Nothing, so they read as neither
    ''' "True" nor "False" until assigned.
    ''' </summary>
    Public Shared Mailing_CCStatus As String = Nothing
    Public Shared Mailing_BccStatus As String = Nothing

    Public Shared Mailing_CCMailIDs As New ArrayList

    Public Shared Mailing_BccMailIDs As New ArrayList
    ''' <summary>
    ''' The sheet-name list and the field list are separate objects, and their lengths are not tied
    ''' together.
    ''' </summary>
    Public Shared SplitSheetByMultipleCol_WSName As New ArrayList
    Public Shared SplitSheetByMultipleCol_Flds As New ArrayList

    Public Shared AutoOpenWithSpecifiedSheet As String = Nothing
    Public Shared AutoOpen_SelectedPath As String = Nothing
    ''' <summary>
    ''' Holds the chosen sheet names as Object items. AutoOpen_SelectedPath above holds a single
    ''' path.
    ''' </summary>
    Public Shared Ary_AutoOpenSelectedSheet As New ArrayList
    ''' <summary>
    ''' The monthly report options are all Strings, including the row and column total flags, so
    ''' each is tested against whatever text its writer stores.
    ''' </summary>
    Public Shared MonthlyReportDateFld As String = Nothing
    Public Shared MonthlyReportCharFld As String = Nothing
    Public Shared MonthlyReportNumFld As String = Nothing
    Public Shared MonthlyReportRowTotal As String = Nothing
    Public Shared MonthlyReportColumnTotal As String = Nothing
    Public Shared MonthlyReportPivotResult As String = Nothing
    Public Shared MonthlyReportResultOption As String = Nothing
    Public Shared MonthlyReportSumOfDays As String = Nothing

    Public Shared SelectFlds2Display As String = Nothing
    Public Shared SelectFlds2GroupBy As String = Nothing
    ''' <summary>
    ''' Despite its name, this is a list of Object items, not a number. Its Count property gives how
    ''' many items are stored.
    ''' </summary>
    Public Shared SelectedFldsCount As New ArrayList
    Public Shared ExcelSheetLoc_NewWB As String = Nothing
    Public Shared ExcelSheetLoc_WBLocation As String = Nothing
    Public Shared ExcelSheetLoc_WBName As String = Nothing
    Public Shared ComputeCompareFld As String = Nothing

    ''' <summary>
    ''' Three separate sparkline status Strings. Setting one does not clear the others.
    ''' </summary>
    Public Shared Sparkline_Status_BasedOnValue As String = Nothing
    Public Shared Sparkline_Status_BasedOnDifference As String = Nothing
    Public Shared Sparkline_Status_BasedOnBoth As String = Nothing
    Public Shared ListToFind_Holidays As String = Nothing
    ''' <summary>
    ''' The primary-sheet, secondary-sheet and condition lists are separate objects. If one index is
    ''' used across all three, the code that adds items must add to all three in the same order.
    ''' </summary>
    Public Shared Manual_CondPriSheets As New ArrayList
    Public Shared Manual_CondSecSheets As New ArrayList
    Public Shared Manual_Condition As New ArrayList
    Public Shared QuickTip As String = Nothing
    Public Shared AUTOeCAATProStatus As String = Nothing


    Public Shared IdentifyFormat As String = Nothing


    Public Shared ByBound_Cond As String = Nothing
    Public Shared ByBound_NotLike As String = Nothing
    Public Shared sCAAT_Cond As String = Nothing
    Public Shared List_To_Delete As String = Nothing

    ''' <summary>
    ''' Cls_Fld_Displays and Fld_Displays are two separate lists, and the display and group-by
    ''' Strings that follow are single values kept apart from both.
    ''' </summary>
    Public Shared Cls_Fld_Displays As New ArrayList
    Public Shared Fld_Displays As New ArrayList
    Public Shared GrpFld As String = Nothing
    Public Shared DisplayGroupByFlds As String = Nothing
    Public Shared DisplayFlds As String = Nothing
    Public Shared DisplayGrpFlds As String = Nothing
    Public Shared FunName As String = Nothing
    Public Shared Display_Condition As String = Nothing
    Public Shared FirstFld As String = Nothing
    Public Shared SecondaryFld As String = Nothing
    Public Shared GroupFld As String = Nothing
    Public Shared Result_Form As String = Nothing
    Public Shared WB_Status As String = Nothing
    Public Shared WB_Location As String = Nothing
    Public Shared WB_Name As String = Nothing
    Public Shared CountAndPercentage As String = Nothing
    Public Shared OnlyPercentage As String = Nothing
    Public Shared OnlyCount As String = Nothing
    Public Shared ClassifyDiff As String = Nothing
    Public Shared Classify_CompareCond As String = Nothing
    Public Shared InOutFlow_StatementStatus As String = Nothing
    ''' <summary>
    ''' A summarised-field list among many single-valued Strings. It must be cleared before it is
    ''' reused.
    ''' </summary>
    Public Shared Lst_SummarisedFld As New ArrayList
    Public Shared InOut_Statement As String = Nothing
    Public Shared DB_SaveLocation As String = Nothing
    Public Shared DB_TabPages As String = Nothing
    Public Shared HarmoniseSheet_SubTotal As String = Nothing
    Public Shared HarmoniseSheet_SubTotalName As String = Nothing
    ''' <summary>
    ''' Holds column numbers as Object items, so each item must be converted before it is used as an
    ''' Integer index.
    ''' </summary>
    Public Shared HarmoniseSheet_ArrayColNo As New ArrayList
    Public Shared CompareTB_Cond As String = Nothing

    Public Shared CompareTB_Cond_Consolidate As String = Nothing

    Public Shared RemoveFldName As String = Nothing

    Public Shared DetailsOrSummary As String = Nothing
    Public Shared TypeofValidation As String = Nothing
    Public Shared SinglsheetOrMultipleSheet As String = Nothing
    Public Shared ValidateSelFld As String = Nothing
    ''' <summary>
    ''' A real Boolean that starts False.
    ''' </summary>
    Public Shared resultform As Boolean = False
    ''' <summary>
    ''' The worksheet count is an Integer starting at 0, next to eight fixed common-column String
    ''' slots. Nothing ties the count to how many slots are filled.
    ''' </summary>
    Public Shared Split_ByColumn_No_WS As Integer = 0
    Public Shared Split_ByColumn_CommonCol1 As String = Nothing
    Public Shared Split_ByColumn_CommonCol2 As String = Nothing
    Public Shared Split_ByColumn_CommonCol3 As String = Nothing
    Public Shared Split_ByColumn_CommonCol4 As String = Nothing
    Public Shared Split_ByColumn_CommonCol5 As String = Nothing
    Public Shared Split_ByColumn_CommonCol6 As String = Nothing
    Public Shared Split_ByColumn_CommonCol7 As String = Nothing
    Public Shared Split_ByColumn_CommonCol8 As String = Nothing
    ''' <summary>
    ''' A typed List(Of String), unlike the ArrayLists in this class. Only Strings can be added, and
    ''' items need no cast when read.
    ''' </summary>
    Public Shared Split_ByColumn_WorkShtName As New List(Of String)

    Public Shared multiColList As New List(Of String)
    ''' <summary>
    ''' Starts False. It is separate from the String list above it.
    ''' </summary>
    Public Shared TwoSelected As Boolean = False
    Public Shared DB_Ledgers_Status As String = Nothing
    Public Shared DB_PriGrp_Status As String = Nothing
    Public Shared DB_PriGrp_Name As String = Nothing
    Public Shared DB_PriGrp_List As New ArrayList
    ''' <summary>
    ''' Starts as "False" text, like the other status flags that start with set text.
    ''' </summary>
    Public Shared TCAAT_TrendlineStatus As String = "False"
    Public Shared TCAAT_Trendline_Cond As String = Nothing
    Public Shared TCAAT_Trendline_BaseCol As String = Nothing
    Public Shared TCAAT_Trendline_SecCol As String = Nothing
    Public Shared TCAAT_Trendline_GrpCol As String = Nothing
    Public Shared ResultsheetName As String = Nothing
    Public Shared TCAAT_DutiesTaxes As String = Nothing
    Public Shared BG_TrendLine_Status As String = Nothing
    Public Shared BG_TrendLine_ResultTabNAme As String = Nothing
    ''' <summary>
    ''' Another single shared DataTable. It keeps its columns and rows across uses unless cleared or
    ''' reset.
    ''' </summary>
    Public Shared temp_TrenLine_Insert_Template_Datatable As New DataTable
    ''' <summary>
    ''' Seven separate lists for the condition, a second condition, count, sum, average, minimum and
    ''' maximum. Nothing keeps their lengths equal, so code that reads them by a shared index must
    ''' fill all of them in step.
    ''' </summary>
    Public Shared Ary_LOV_Cond As New ArrayList
    Public Shared Ary_LOV_Cond1 As New ArrayList
    Public Shared Ary_LOV_Count As New ArrayList
    Public Shared Ary_LOV_Sum As New ArrayList
    Public Shared Ary_LOV_Avg As New ArrayList
    Public Shared Ary_LOV_Min As New ArrayList
    Public Shared Ary_LOV_Max As New ArrayList
    ''' <summary>
    ''' Starts with a fixed marker text, not Nothing or an empty String. A test for Nothing or
    ''' emptiness treats it as set, so readers must compare it with that exact text.
    ''' </summary>
    Public Shared TL_ExtractValue As String = "KA_Empty"
    Public Shared TrendLine_ListOfValues As String = Nothing
    ''' <summary>
    ''' TL_Variance is text and TrendLine_Variance below is an Integer. Writing one does not update
    ''' the other.
    ''' </summary>
    Public Shared TL_Variance As String = Nothing
    Public Shared TrendLine_Variance As Integer = 0
    ''' <summary>
    ''' The trend chart options below are real Booleans and start False.
    ''' </summary>
    Public Shared TrendLineStatus As Boolean = False
    Public Shared TrendLinefunctionType As String = ""
    Public Shared TrendChartNewsheet As Boolean = False
    Public Shared TrendChartPositionBelow As Boolean = False
    Public Shared Data_Cluster As String = Nothing
    Public Shared Data_Pattern As String = Nothing
    Public Shared TrendChartDisplayForm As Boolean = False
    ''' <summary>
    ''' One DataSet shared for the whole session. Tables added to it stay until they are removed or
    ''' cleared.
    ''' </summary>
    Public Shared DrillDataSet As New DataSet

    Public Shared GSTR2_Matching As String = Nothing
    Public Shared GSTR2_PrimaryFile As String = Nothing
    Public Shared GSTR2_SecondaryFile As String = Nothing
    Public Shared BG_JoinFiles As String = Nothing

    Public Shared PrimaryTable As String = Nothing
    Public Shared GSTR2_Details_Summary As String = Nothing

    Public Shared AryLinkAnalysis As New ArrayList
    ''' <summary>
    ''' Five typed List(Of String) fields for primary, secondary and third field names and primary
    ''' and secondary sums. Each is a separate list created once.
    ''' </summary>
    Public Shared Sum_PrimaryFields As New List(Of String)
    Public Shared Sum_SecondaryFields As New List(Of String)
    Public Shared PrimaryFields As New List(Of String)
    Public Shared SecondaryFields As New List(Of String)
    Public Shared ThdFields As New List(Of String)
    Public Shared LA_Matched As String = Nothing
    Public Shared LA_TwoFiles_Flds As String = Nothing
    Public Shared LA_ThreeFiles_Flds As String = Nothing
    Public Shared LA_MoreThree_Flds As String = Nothing

    ''' <summary>
    ''' The DB_ selection fields are Strings that start as Nothing. SelectedFieldsToDisplay below is
    ''' a typed List(Of String).
    ''' </summary>
    Public Shared DB_FileName As String = Nothing
    Public Shared DB_FirstFld As String = Nothing
    Public Shared DB_SecondFld As String = Nothing
    Public Shared DB_CostCentreFld As String = Nothing
    Public Shared DB_DisplayResults As String = Nothing
    Public Shared DB_DisplayOptions As String = Nothing
    Public Shared SelectedFieldsToDisplay As New List(Of String)

    Public Shared ExtractFlds As New ArrayList
    Public Shared AryPrimarySummaryFlds As New ArrayList
    Public Shared ArySecondarySummaryFlds As New ArrayList
    Public Shared Count_PriFld As String = Nothing
    Public Shared Count_SecFld As String = Nothing
    Public Shared Check_Cond As String = Nothing
    ''' <summary>
    ''' The primary and secondary file selections come in pairs: unnumbered, then 1 to 3, plus one
    ''' combined field. Each pair is independent, and nothing here keeps a pair consistent.
    ''' </summary>
    Public Shared ToSelect_PrimaryFile As String = Nothing
    Public Shared ToSelect_SecondaryFile As String = Nothing
    Public Shared ToSelect_PrimaryFile1 As String = Nothing
    Public Shared ToSelect_SecondaryFile1 As String = Nothing
    Public Shared ToSelect_PrimaryFile2 As String = Nothing
    Public Shared ToSelect_SecondaryFile2 As String = Nothing
    Public Shared ToSelect_PrimaryFile3 As String = Nothing
    Public Shared ToSelect_SecondaryFile3 As String = Nothing
    Public Shared ToSelect_PriSecFile As String = Nothing

    ''' <summary>
    ''' Two separate field lists for the primary and secondary files. They are filled and cleared
    ''' apart from each other.
    ''' </summary>
    Public Shared Ary_PrimaryFile_Flds As New ArrayList
    Public Shared Ary_SecondaryFile_Flds As New ArrayList

    Public Shared GSTR2_PriFileFlds As String = Nothing
    Public Shared GSTR2_SecFileFlds As String = Nothing

    ''' <summary>
    ''' Ten fixed condition slots numbered 1 to 10. A slot that is never assigned stays Nothing.
    ''' </summary>
    Public Shared GSTR2_Condition1 As String = Nothing
    Public Shared GSTR2_Condition2 As String = Nothing
    Public Shared GSTR2_Condition3 As String = Nothing
    Public Shared GSTR2_Condition4 As String = Nothing
    Public Shared GSTR2_Condition5 As String = Nothing
    Public Shared GSTR2_Condition6 As String = Nothing
    Public Shared GSTR2_Condition7 As String = Nothing
    Public Shared GSTR2_Condition8 As String = Nothing
    Public Shared GSTR2_Condition9 As String = Nothing
    Public Shared GSTR2_Condition10 As String = Nothing

    Public Shared PrimaryTable_GSTR As String = Nothing
    Public Shared SecondaryTable_GSTR As String = Nothing
    Public Shared ThdTable_GSTR As String = Nothing

    Public Shared PrimaryTable_Flds As String = Nothing
    Public Shared SecondaryTable_Flds As String = Nothing
    Public Shared ThdTable_Flds As String = Nothing

    ''' <summary>
    ''' The numbered primary field slots stop at 3, while the secondary ones go on to 4 and 5. Code
    ''' that loops over both must use the right bound for each.
    ''' </summary>
    Public Shared PrimaryTable_Flds1 As String = Nothing
    Public Shared SecondaryTable_Flds1 As String = Nothing
    Public Shared PrimaryTable_Flds2 As String = Nothing
    Public Shared SecondaryTable_Flds2 As String = Nothing
    Public Shared PrimaryTable_Flds3 As String = Nothing
    Public Shared SecondaryTable_Flds3 As String = Nothing
    Public Shared SecondaryTable_Flds4 As String = Nothing
    Public Shared SecondaryTable_Flds5 As String = Nothing

    ''' <summary>
    ''' A DataTable can belong to only one DataSet at a time. Adding LA_TwoFiles_DT to
    ''' LA_TwoFiles_DS while it already belongs to a DataSet throws ArgumentException, so it must be
    ''' removed from the first one beforehand.
    ''' </summary>
    Public Shared LA_TwoFiles_DT As New DataTable
    Public Shared LA_TwoFiles_DS As New DataSet
    Public Shared LA_TwoFiles As String = Nothing
    Public Shared LA_TwoFiles1 As String = Nothing
    Public Shared LA_ThreeFiles As String = Nothing
    Public Shared LA_ThreeFiles1 As String = Nothing
    Public Shared LA_GrThreeFiles As String = Nothing
    Public Shared LA_GrThreeFiles1 As String = Nothing
    Public Shared LA_GrThreeFilesNotIn As String = Nothing

    Public Shared Rnd_Top_Status As String = Nothing

    Public Shared ColStatistics_Status As String = Nothing
    ''' <summary>
    ''' The unmatched-column list and its delete list are separate. Moving an item from one to the
    ''' other takes a Remove and an Add.
    ''' </summary>
    Public Shared Ary_UnMatchedColumn As New ArrayList
    Public Shared Ary_UnMatchedCol_Delete As New ArrayList
    ''' <summary>
    ''' A typed List(Of String), unlike the ArrayLists around it.
    ''' </summary>
    Public Shared AdditionalCols As New List(Of String)
    Public Shared gRePriFirstFld As String = Nothing
    Public Shared AppendNonMatchingSheetNames As String = Nothing

    Public Shared IndexSheet_Opt As String = Nothing
    ''' <summary>
    ''' Ary_CompareFiles and Ary_CompareFiles_Del are two separate lists. Nothing keeps them apart
    ''' when the same name is added to both.
    ''' </summary>
    Public Shared Ary_CompareFiles As New ArrayList
    Public Shared Ary_CompareFiles_Del As New ArrayList
    Public Shared Save_Location As String = Nothing
    Public Shared Assigned_Location_Path As String = Nothing
    Public Shared Assigned_Location_FileName As String = Nothing
    ''' <summary>
    ''' The five comparison result fields below are Strings that start as Nothing. They are filled
    ''' separately.
    ''' </summary>
    Public Shared Avl_In_Primary As String = Nothing
    Public Shared Avl_In_Secondary As String = Nothing
    Public Shared Inc_Primary_Dec_Secondary As String = Nothing
    Public Shared Inc_Secondary_Dec_Primary As String = Nothing
    Public Shared No_Change_Pri_Sec As String = Nothing

    Public Shared Consolidate_List As String = Nothing


    ''' <summary>
    ''' Eleven selection-state Booleans, each starting False and each set on its own. Setting one
    ''' does not clear the others.
    ''' </summary>
    Public Shared eCAAT_BI_SelectState As Boolean = False
    Public Shared eCAAT_TS_SelectState As Boolean = False
    Public Shared SCAAT_SelectState As Boolean = False
    Public Shared SCAAT_SelectStateClassify As Boolean = False
    Public Shared eCAAT_Pro_SelectState As Boolean = False
    Public Shared TCAAT_Pro_SelectState As Boolean = False
    Public Shared TCAAT_SelectState As Boolean = False
    Public Shared GSTCAAT_SelectState As Boolean = False
    Public Shared GSTCAAT_SalesDetails As Boolean = False
    Public Shared AutoSCAAT_SelectState As Boolean = False
    Public Shared AutoTCAAT_SelectState As Boolean = False

    Public Shared TCAAT_CompanyNumber As String = Nothing
    Public Shared TCT_Check As String = Nothing
    Public Shared TCT_Condition_Chk As String = Nothing
    ''' <summary>
    ''' A single DataTable shared like the other template tables. Its schema and rows stay between
    ''' uses unless reset.
    ''' </summary>
    Public Shared TCT_Insert_Template_Datatable As New DataTable
    Public Shared TCTemp As String = Nothing
    Public Shared TCTemp_Pro As String = Nothing
    Public Shared SecondarySheetName As String = Nothing

    Public Shared AllGSTTrans_User As Boolean = False
    Public Shared StartPeriod As String = Nothing
    Public Shared EndPeriod As String = Nothing
    Public Shared AllGSTTrans_Custom As Boolean = False
    Public Shared RoundOffCheckedStatus As String = Nothing

    Public Shared LedgerSelectAll As String = Nothing
    Public Shared LedgerNameSelection As String = Nothing
    Public Shared SGSTEqual As String = Nothing
    Public Shared IGSTEqual As String = Nothing
    Public Shared CGSTEqual As String = Nothing
    Public Shared CessEqual As String = Nothing
    ''' <summary>
    ''' Unlike the other Booleans in this class, this one starts True. It stays True until code sets
    ''' it to False.
    ''' </summary>
    Public Shared NoRecordsFound As Boolean = True
    ''' <summary>
    ''' Holds the chosen ledger names as Object items, separate from the single LedgerNameSelection
    ''' String above.
    ''' </summary>
    Public Shared ArySelectLedgerName As New ArrayList


    ''' <summary>
    ''' Shared by every reader. Writing to a DataTable from more than one thread at once needs
    ''' outside locking, because a DataTable is only safe for concurrent reads.
    ''' </summary>
    Public Shared Multithreaded_Datatable As New DataTable
    Public Shared TCAAT_WorkNBackGround As Boolean = False
    ''' <summary>
    ''' The search and run markers below are Strings that start as Nothing. Each one is set
    ''' separately.
    ''' </summary>
    Public Shared Opt_Monthly As String = Nothing
    Public Shared eCPro_SearchRun As String = Nothing
    Public Shared TCAAT_SearchBtn As String = Nothing
    Public Shared TCAATPro_SearchBtn As String = Nothing
    Public Shared eCAATBI_SearchRun As String = Nothing
    Public Shared eCAATTS_SearchRun As String = Nothing
    Public Shared SCAAT_SearchRun As String = Nothing
    Public Shared CrushTally As String = Nothing

    ''' <summary>
    ''' Each DataSet field from here to the end of this block is its own empty instance, created
    ''' when the class is initialized, so filling one never touches another. All of them live for
    ''' the whole session, and any tables left in them keep their rows in memory until cleared.
    ''' </summary>
    Public Shared P_cDs1 As New DataSet
    Public Shared P_cDs2 As New DataSet
    Public Shared PS_cDs As New DataSet
    Public Shared ABC_cDs1 As New DataSet
    Public Shared ABC_cDs2 As New DataSet
    Public Shared ABC_cDs3 As New DataSet
    Public Shared ABCS_cDs As New DataSet
    Public Shared ABCD_cDs1 As New DataSet
    Public Shared ABCD_cDs2 As New DataSet
    Public Shared ABCD_cDs3 As New DataSet
    Public Shared ABCD_cDs4 As New DataSet
    Public Shared ABCDS_cDs As New DataSet
    Public Shared Q1_cDs As New DataSet
    Public Shared Q2_cDs As New DataSet
    Public Shared Q3_cDs As New DataSet
    Public Shared Q4_cDs As New DataSet
    Public Shared QA_cDs As New DataSet
    Public Shared QS_cDs As New DataSet
    ''' <summary>
    ''' This series runs from 1 to 10 and then has one more field, while several later series run
    ''' from 1 to 9 and add two letter-suffixed fields. Code that loops over a series needs that
    ''' series' own bounds.
    ''' </summary>
    Public Shared P1_cDs As New DataSet
    Public Shared P2_cDs As New DataSet
    Public Shared P3_cDs As New DataSet
    Public Shared P4_cDs As New DataSet
    Public Shared P5_cDs As New DataSet
    Public Shared P6_cDs As New DataSet
    Public Shared P7_cDs As New DataSet
    Public Shared P8_cDs As New DataSet
    Public Shared P9_cDs As New DataSet
    Public Shared P10_cDs As New DataSet
    Public Shared PercS_cDs As New DataSet
    Public Shared C1_cDs As New DataSet
    Public Shared C2_cDs As New DataSet
    Public Shared C3_cDs As New DataSet
    Public Shared C4_cDs As New DataSet
    Public Shared C5_cDs As New DataSet
    Public Shared C6_cDs As New DataSet
    Public Shared C7_cDs As New DataSet
    Public Shared C8_cDs As New DataSet
    Public Shared C9_cDs As New DataSet
    Public Shared CA_cDs As New DataSet
    Public Shared CS_cDs As New DataSet
    Public Shared PA1_cDs As New DataSet
    Public Shared PA2_cDs As New DataSet
    Public Shared PA3_cDs As New DataSet
    Public Shared PA4_cDs As New DataSet
    Public Shared PA5_cDs As New DataSet
    Public Shared PA6_cDs As New DataSet
    Public Shared PA7_cDs As New DataSet
    Public Shared PA8_cDs As New DataSet
    Public Shared PA9_cDs As New DataSet
    Public Shared PA_cDs As New DataSet
    Public Shared N1_cDs As New DataSet
    Public Shared N2_cDs As New DataSet
    Public Shared N3_cDs As New DataSet
    Public Shared N4_cDs As New DataSet
    Public Shared N5_cDs As New DataSet
    Public Shared N6_cDs As New DataSet
    Public Shared N7_cDs As New DataSet
    Public Shared N8_cDs As New DataSet
    Public Shared N9_cDs As New DataSet
    Public Shared NA_cDs As New DataSet
    Public Shared NS_cDs As New DataSet
    Public Shared D1_cDs As New DataSet
    Public Shared D2_cDs As New DataSet
    Public Shared D3_cDs As New DataSet
    Public Shared D4_cDs As New DataSet
    Public Shared D5_cDs As New DataSet
    Public Shared D6_cDs As New DataSet
    Public Shared D7_cDs As New DataSet
    Public Shared D8_cDs As New DataSet
    Public Shared D9_cDs As New DataSet
    Public Shared DA_cDs As New DataSet
    Public Shared DS_cDs As New DataSet
    Public Shared Char1_cDs As New DataSet
    Public Shared Char2_cDs As New DataSet
    Public Shared Char3_cDs As New DataSet
    Public Shared Char4_cDs As New DataSet
    Public Shared Char5_cDs As New DataSet
    Public Shared Char6_cDs As New DataSet
    Public Shared Char7_cDs As New DataSet
    Public Shared Char8_cDs As New DataSet
    Public Shared Char9_cDs As New DataSet
    Public Shared CharA_cDs As New DataSet
    Public Shared CharS_cDs As New DataSet
    Public Shared A1_cDs As New DataSet
    Public Shared A2_cDs As New DataSet
    Public Shared A3_cDs As New DataSet
    Public Shared A4_cDs As New DataSet
    Public Shared A5_cDs As New DataSet
    Public Shared A6_cDs As New DataSet
    Public Shared A7_cDs As New DataSet
    Public Shared A8_cDs As New DataSet
    Public Shared A9_cDs As New DataSet
    Public Shared AA_cDs As New DataSet
    Public Shared AS_cDs As New DataSet
    Public Shared DOW1_cDs As New DataSet
    Public Shared DOW2_cDs As New DataSet
    Public Shared DOW3_cDs As New DataSet
    Public Shared DOW4_cDs As New DataSet
    Public Shared DOW5_cDs As New DataSet
    Public Shared DOW6_cDs As New DataSet
    Public Shared DOW7_cDs As New DataSet
    Public Shared DOW8_cDs As New DataSet
    Public Shared DOW9_cDs As New DataSet
    Public Shared DOWA_cDs As New DataSet
    Public Shared DOWS_cDs As New DataSet
    ''' <summary>
    ''' The Month series has twelve numbered DataSets followed by two letter-suffixed ones, which
    ''' makes fourteen in all.
    ''' </summary>
    Public Shared Month1_cDs As New DataSet
    Public Shared Month2_cDs As New DataSet
    Public Shared Month3_cDs As New DataSet
    Public Shared Month4_cDs As New DataSet
    Public Shared Month5_cDs As New DataSet
    Public Shared Month6_cDs As New DataSet
    Public Shared Month7_cDs As New DataSet
    Public Shared Month8_cDs As New DataSet
    Public Shared Month9_cDs As New DataSet
    Public Shared Month10_cDs As New DataSet
    Public Shared Month11_cDs As New DataSet
    Public Shared Month12_cDs As New DataSet
    Public Shared MonthA_cDs As New DataSet
    Public Shared MonthS_cDs As New DataSet
    Public Shared Qty1_cDs As New DataSet
    Public Shared Qty2_cDs As New DataSet
    Public Shared Qty3_cDs As New DataSet
    Public Shared Qty4_cDs As New DataSet
    Public Shared Qty5_cDs As New DataSet
    Public Shared Qty6_cDs As New DataSet
    Public Shared Qty7_cDs As New DataSet
    Public Shared Qty8_cDs As New DataSet
    Public Shared Qty9_cDs As New DataSet
    Public Shared QtyA_cDs As New DataSet
    Public Shared QtyS_cDs As New DataSet

    ''' <summary>
    ''' The statistics result fields below are single Strings that start as Nothing. They are
    ''' separate from the DataSets above.
    ''' </summary>
    Public Shared ParetoStatistics As String = Nothing
    Public Shared ABCStatistics As String = Nothing
    Public Shared ABCDStatistics As String = Nothing
    Public Shared QuadrantStatistics As String = Nothing
    Public Shared PercStatistics As String = Nothing
    Public Shared D_PercStatistics As String = Nothing
    Public Shared ClusterStatistics As String = Nothing
    Public Shared D_ClusterStatistics As String = Nothing
    Public Shared PatternStatistics As String = Nothing
    Public Shared D_PatternStatistics As String = Nothing
    Public Shared NumStatistics As String = Nothing
    Public Shared DateStatistics As String = Nothing
    Public Shared CharStatistics As String = Nothing
    Public Shared AgingStatistics As String = Nothing
    Public Shared DayWeekStatistics As String = Nothing
    Public Shared QuarterStatistics As String = Nothing
    Public Shared MonthlyStatistics As String = Nothing

    Public Shared LastCellText As String = Nothing
    ''' <summary>
    ''' Holds items as Object and is kept for the session, so it must be cleared before it is
    ''' refilled.
    ''' </summary>
    Public Shared AgingAryLst As New ArrayList
    Public Shared TopLastGrpBy As String = Nothing
    Public Shared TCAAT_Rerun_Status As String = Nothing

    Public Shared Pareto_Chart As String = Nothing

    Public Shared TB_FilePath As String = Nothing
    Public Shared TB_ShtName As String = Nothing

    ''' <summary>
    ''' Thirteen separate DataSet fields numbered 1 to 13, each empty when created.
    ''' </summary>
    Public Shared Ds1 As New DataSet
    Public Shared Ds2 As New DataSet
    Public Shared Ds3 As New DataSet
    Public Shared Ds4 As New DataSet
    Public Shared Ds5 As New DataSet
    Public Shared Ds6 As New DataSet
    Public Shared Ds7 As New DataSet
    Public Shared Ds8 As New DataSet
    Public Shared Ds9 As New DataSet
    Public Shared Ds10 As New DataSet
    Public Shared Ds11 As New DataSet
    Public Shared Ds12 As New DataSet
    Public Shared Ds13 As New DataSet

    Public Shared Activated_Formatted_DEMO_CUSTID As String = Nothing
    ''' <summary>
    ''' The two sampling flags are real Booleans that start False.
    ''' </summary>
    Public Shared Sampling_Status As Boolean = False
    Public Shared Sampling_TotCount As Boolean = False
    Public Shared MIS_Sort As String = Nothing
    Public Shared MISAsc_Desc As String = Nothing
    Public Shared gCFClusterOptions As String = Nothing
    Public Shared FilePath As String = Nothing
    Public Shared MainActWorkBook As String = Nothing
    Public Shared JsonFilePath As String = Nothing
    Public Shared Perc_Quadrant As String = Nothing
    Public Shared Perc_TotalTabs As String = Nothing
    ''' <summary>
    ''' The percentage step, final value and result are Integers, so storing a fraction in them
    ''' rounds it. In VB, assigning 2.5 to an Integer gives 2, because it rounds half to even.
    ''' </summary>
    Public Shared Perc_IncPercentage As Integer = 0
    Public Shared Perc_IncFinalVal As Integer = 0
    ''' <summary>
    ''' There are six percentage lists for start, end and minimum values, in plain and suffixed-1
    ''' pairs. Nothing keeps their lengths matched, so readers that walk them by index depend on the
    ''' writer adding to each list in step.
    ''' </summary>
    Public Shared Perc_Ary_StartVal As New ArrayList
    Public Shared Perc_Ary_EndVal As New ArrayList
    Public Shared Perc_Ary_StartVal1 As New ArrayList
    Public Shared Perc_Ary_EndVal1 As New ArrayList
    Public Shared Perc_Ary_MinVal1 As New ArrayList
    Public Shared Perc_Ary_MinVal As New ArrayList
    Public Shared Perc_Result As Integer = 0
    Public Shared Purchase_Active As String = Nothing
    Public Shared Purc_Custom_From As String = Nothing
    Public Shared Purc_Custom_To As String = Nothing
    Public Shared Clus_Result As String = Nothing
    Public Shared ArrayListWorkSheet As New ArrayList
    Public Shared Pattern_Result As String = Nothing
    Public Shared Pattern_Result_Sort As String = Nothing
    ''' <summary>
    ''' There are five quadrant name slots and, below them, five quadrant condition slots. Each is a
    ''' separate String, and nothing pairs the two series.
    ''' </summary>
    Public Shared Pub_Quadrant1 As String = Nothing
    Public Shared Pub_Quadrant2 As String = Nothing
    Public Shared Pub_Quadrant3 As String = Nothing
    Public Shared Pub_Quadrant4 As String = Nothing
    Public Shared Pub_Quadrant5 As String = Nothing
    Public Shared Ds As New DataSet
    Public Shared Ds_All As New DataSet
    Public Shared gCFPatternOptions As String = Nothing
    Public Shared Cond_Quadrant1 As String = Nothing
    Public Shared Cond_Quadrant2 As String = Nothing
    Public Shared Cond_Quadrant3 As String = Nothing
    Public Shared Cond_Quadrant4 As String = Nothing
    Public Shared Cond_Quadrant5 As String = Nothing

    Public Shared Act_SheetName As String = Nothing
    ''' <summary>
    ''' The append, workbook, worksheet, delete, consolidate and join lists below are all separate
    ''' ArrayLists. Moving a sheet name between them is a Remove from one and an Add to another.
    ''' </summary>
    Public Shared Mul_AppendTBlList As New ArrayList
    Public Shared Ary_Mul_AppendFile As New ArrayList
    Public Shared Ary_Mul_AppendFile_Del As New ArrayList
    Public Shared ShtName As String = Nothing
    Public Shared AryFileWorkbook As New ArrayList
    Public Shared AryLstWorksheets As New ArrayList
    Public Shared AryDelWorksheets As New ArrayList
    Public Shared AryConLstWorkSheets As New ArrayList
    Public Shared AryJoinWorkSheets As New ArrayList


    Public Shared temp_prim_Fld As String = Nothing
    Public Shared temp_sec_Fld As String = Nothing
    Public Shared temp_Groupby_Fld As String = Nothing
    Public Shared temp_Sel_Fld As String = Nothing
    Public Shared temp_Cond_Fld As String = Nothing
    Public Shared temp_GFunName As String = Nothing
    Public Shared temp_mysheetname As String = Nothing
    ''' <summary>
    ''' temp_Datatable and temp_Insert_Template_Datatable are two separate shared tables. Each keeps
    ''' its rows until cleared.
    ''' </summary>
    Public Shared temp_Datatable As New DataTable
    Public Shared temp_sheetnames As New ArrayList
    Public Shared temp_Insert_Template_Datatable As New DataTable
    ''' <summary>
    ''' An Integer that starts at 0. Readers see 0 until code assigns another value.
    ''' </summary>
    Public Shared Header_Test_Type As Integer = 0
    Public Shared Append_WS_Name As String = Nothing

    Public Shared PriName As String = Nothing
    Public Shared eCTemp As String = Nothing
    Public Shared eCTempPro As String = Nothing
    Public Shared ClassifyFldName As String = Nothing
    Public Shared ArySelectSheet As New ArrayList
    ''' <summary>
    ''' The classify field list and the classify delete list are separate objects.
    ''' </summary>
    Public Shared AryClassifyFld As New ArrayList
    Public Shared AryClassifyDel As New ArrayList
    ''' <summary>
    ''' Three separate pattern lists, numbered as plain, 1 and 2.
    ''' </summary>
    Public Shared AryVerifyPattern As New ArrayList
    Public Shared AryVerifyPattern1 As New ArrayList
    Public Shared AryVerifyPattern2 As New ArrayList
    Public Shared DB_Monthly_Consolidate As String = Nothing
    Public Shared FinYearStart As String = Nothing
    Public Shared FinYearEnd As String = Nothing
    ''' <summary>
    ''' The twelve month fields are declared in order from April to March. Each is a separate String
    ''' that starts as Nothing.
    ''' </summary>
    Public Shared Mon_Apr As String = Nothing
    Public Shared Mon_May As String = Nothing
    Public Shared Mon_June As String = Nothing
    Public Shared Mon_July As String = Nothing
    Public Shared Mon_Aug As String = Nothing
    Public Shared Mon_Sep As String = Nothing
    Public Shared Mon_Oct As String = Nothing
    Public Shared Mon_Nov As String = Nothing
    Public Shared Mon_Dec As String = Nothing
    Public Shared Mon_Jan As String = Nothing
    Public Shared Mon_Feb As String = Nothing
    Public Shared Mon_Mar As String = Nothing
    Public Shared Mon_Cancel As String = Nothing
    Public Shared Mon_Consolidate As String = Nothing
    Public Shared Mon_AppendSht2Delete As String = Nothing
    Public Shared Mon_WorkBookName As String = Nothing
    Public Shared Mon_UserLocation As String = Nothing
    Public Shared Mon_DefaultLocation As String = Nothing
    Public Shared SelectMultipleCol As New ArrayList
    Public Shared Mul_AppendSecTblList As New ArrayList
    Public Shared MulAryLstShtName As New ArrayList
    ''' <summary>
    ''' Three delete-sheet slots, plain then 1 and 2, next to three matching validation slots below.
    ''' Each slot is independent.
    ''' </summary>
    Public Shared DelSheet As String = Nothing
    Public Shared DelSheet1 As String = Nothing
    Public Shared DelSheet2 As String = Nothing
    Public Shared eCTempValidation As String = Nothing
    Public Shared eCTempValidation1 As String = Nothing
    Public Shared eCTempValidation2 As String = Nothing
    Public Shared Apd_DelSheet As String = Nothing
    Public Shared AryTrendAnalysis As New ArrayList
    Public Shared DateSequence As String = Nothing
    Public Shared ListOfFlds As New ArrayList
    Public Shared TextVal As String = Nothing
    ''' <summary>
    ''' CellVal and CellVal1 are separate lists of Object items.
    ''' </summary>
    Public Shared CellVal As New ArrayList
    Public Shared CellVal1 As New ArrayList
    Public Shared JoinFileOperation As String = Nothing
    Public Shared ArySample As New ArrayList
    Public Shared ArySample1 As New ArrayList
    Public Shared AryLstSecFile As New ArrayList
    Public Shared SecFldToDisplay As String = Nothing
    Public Shared MulWB As String = Nothing
    Public Shared SecTable As String = Nothing
    Public Shared ThdTable As String = Nothing
    Public Shared FourthTable As String = Nothing
    Public Shared ThdTableFlds As String = Nothing
    Public Shared FourthTableFlds As String = Nothing
    Public Shared StableFlds As String = Nothing


    Public Shared ShtNo As New ArrayList
    Public Shared ShtNoDel As New ArrayList
    ''' <summary>
    ''' Another single shared DataTable. Its columns stay from one use to the next unless it is
    ''' reset.
    ''' </summary>
    Public Shared ColToTab As New DataTable
    Public Shared ActShtName As String = Nothing
    Public Shared TANValidation As String = Nothing
    Public Shared TanSpecific As String = Nothing
    Public Shared GSTINStateCode As String = Nothing
    Public Shared OnlyCharacter As String = Nothing
    Public Shared GetAvgMaxMin As String = Nothing
    Public Shared GetAvgMaxMinWithMaxVar As String = Nothing
    Public Shared Align_Format As String = Nothing
    Public Shared Rowwise As String = Nothing


    ''' <summary>
    ''' The two menu activation flags are real Booleans that start False.
    ''' </summary>
    Public Shared TallyMenu_Activation As Boolean = False
    Public Shared eC_TemplateMenu_Activation As Boolean = False

    Public Shared Tally_DataLocation As String = Nothing
    Public Shared Tally_SelCompany As String = Nothing
    Public Shared Tally_SelCmpNumber As String = Nothing
    Public Shared Tally_UserName As String = Nothing
    Public Shared Tally_Password As String = Nothing
    ''' <summary>
    ''' The query texts are plain Strings. Each reader gets whatever text was stored last.
    ''' </summary>
    Public Shared Qry As String = Nothing
    Public Shared Ext_Qry As String = Nothing
    Public Shared Input_Qry As String = Nothing
    ''' <summary>
    ''' The selected secondary sheets and the selected sum fields are separate lists.
    ''' </summary>
    Public Shared Consolidate_SelSecSht As New ArrayList
    Public Shared Consolidate_SelSumFld As New ArrayList

    Public Shared ShowTipOnStartUp As String = Nothing
    Public Shared UndoFileLocation As String = Nothing
    Public Shared UndoFileName As String = Nothing
    ''' <summary>
    ''' Three separate lists for group values, averages and population standard deviations. Nothing
    ''' keeps their lengths equal.
    ''' </summary>
    Public Shared GetGrpVal As New ArrayList
    Public Shared GetGrpValAvg As New ArrayList
    Public Shared GetGrpValStdevp As New ArrayList

    Public Shared Current_TabName As String = Nothing
    Public Shared Re_RunFunctionClick As Boolean = False
    ''' <summary>
    ''' In VB, assigning Nothing to an Integer gives 0, so this starts at 0, just as if it had been
    ''' written = 0.
    ''' </summary>
    Public Shared gcScType As Integer = Nothing
    Public Shared AdvancedFindFunName As String = Nothing
    Public Shared gREeCAATDemo As Boolean = False


    Public Shared gRESelFld_ToDis As New ArrayList
    Public Shared Ds_Export As New DataTable
    Public Shared Occurrence_FindVal As String = Nothing
    ''' <summary>
    ''' Nothing assigned to an Integer gives 0, so the position starts at 0.
    ''' </summary>
    Public Shared Occurrence_PositionNum As Integer = Nothing

    Public Shared ABCAnalysis_Rule As String = Nothing
    Public Shared ParatoRule As String = Nothing
    Public Shared AboutUs_Clicked As Boolean = False

    ''' <summary>
    ''' Nothing makes this index start at 0. Zero is also a valid first index in a list, so this
    ''' value alone cannot show whether a selection was ever made.
    ''' </summary>
    Public Shared Field_statistics_SelIndex As Integer = Nothing

    Public Shared gReRunTaskFilePath As String = Nothing
    Public Shared gReRunTaskFileName As String = Nothing
    ''' <summary>
    ''' Nothing assigned to a Boolean gives False, so this flag starts False.
    ''' </summary>
    Public Shared gReReRunStatus As Boolean = Nothing
    Public Shared ConditionalSelectedAddress As String = Nothing

    Public Shared gReOrganizationName As String = Nothing
    Public Shared gReOrganizationAddress As String = Nothing

    ''' <summary>
    ''' An OLE DB connection string for the ACE provider that opens an Access database file at a
    ''' fixed path. The provider must be installed with the same 32-bit or 64-bit build as the
    ''' running process.
    ''' </summary>
    Public Shared GetConnectionStringAudit As String = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
    Public Shared PrintProtect As Boolean = False
    Public Shared RightClickProtect As Boolean = False
    Public Shared SaveAsProtect As Boolean = False
    Public Shared EditProtect As Boolean = False
    ''' <summary>
    ''' Nothing assigned to an Integer gives 0, so this starts at 0.
    ''' </summary>
    Public Shared ProtectOptions As Integer = Nothing
    Public Shared FunProtect As Boolean = False
    Public Shared FindNthValue As String = Nothing
    Public Shared FindNthOccurrence As Integer = Nothing
    ''' <summary>
    ''' The Boolean fields below that are initialized with Nothing all start False.
    ''' </summary>
    Public Shared FindNthOccurrenceFlag As Boolean = Nothing
    Public Shared ShowUpdates As Boolean = Nothing
    Public Shared LatestVersionAvailable As Boolean = Nothing
    ''' <summary>
    ''' CStr(7) stores the text "7", not a number, so it must be converted back before any
    ''' arithmetic.
    ''' </summary>
    Public Shared gLicNo_ReminderNodification As String = CStr(7)
    Public Shared IseCAATLicensed As Boolean = Nothing

    ''' <summary>
    ''' A single DataSet that stays alive for the session, like the other DataSet fields.
    ''' </summary>
    Public Shared cDs As New DataSet

    Public Shared AppField As New ArrayList
    Public Shared AvailableSheets As New ArrayList
    Public Shared gWinPwd As String = "YOUR_PASSWORD"
    Public Shared Values As New ArrayList
    Public Shared GrpBylst As New ArrayList
    Public Shared SelFlds_Corelation As New ArrayList

    ''' <summary>
    ''' The X-axis and Y-axis lists are separate. Points pair up by index only if both lists get one
    ''' item for each point, in the same order.
    ''' </summary>
    Public Shared Xaxsis As New ArrayList
    Public Shared Yaxsis As New ArrayList

    Public Shared Rowlist As New ArrayList
    Public Shared RefListTrend As New ArrayList
    Public Shared SortQuery As String = Nothing
    Public Shared gHelpFile As String = Nothing

    Public Shared gHelpFile_BI As String = Nothing
    Public Shared gHelpFile_TS As String = Nothing
    Public Shared DrillQryString As String = Nothing

    ''' <summary>
    ''' Color is a structure, so a control that takes these colors gets a copy. Changing the field
    ''' afterwards does not update controls that were already given the old value.
    ''' </summary>
    Public Shared gOptionsMainGrid_BackColor As System.Drawing.Color = Color.White
    Public Shared gOptionsMainGrid_ForeColor As System.Drawing.Color = Color.Black
    ''' <summary>
    ''' A single Font object shared by everyone who reads the field. Disposing it through one holder
    ''' leaves every other holder with a disposed font.
    ''' </summary>
    Public Shared gOptionsMainGrid_Font As New Font("Tahoma", 8, FontStyle.Regular)
    ''' <summary>
    ''' The main grid uses a line width of 2, while the results grid below uses 1.
    ''' </summary>
    Public Shared gOptionsMainGrid_GridLines As Single = 2
    Public Shared gOptionsMainGrid_SelectionBackColor As System.Drawing.Color = Color.SkyBlue

    ''' <summary>
    ''' The results-grid settings repeat the main-grid set and add a color for percentages. They
    ''' start with the same colors and font as the main grid, but as separate values and a separate
    ''' Font object.
    ''' </summary>
    Public Shared gOptionsResultsGrid_BackColor As System.Drawing.Color = Color.White
    Public Shared gOptionsResultsGrid_ForeColor As System.Drawing.Color = Color.Black
    Public Shared gOptionsResultsGrid_Font As New Font("Tahoma", 8, FontStyle.Regular)
    Public Shared gOptionsResultsGrid_GridLines As Single = 1
    Public Shared gOptionsResultsGrid_SelectionBackColor As System.Drawing.Color = Color.SkyBlue
    Public Shared gOptionsResultsGrid_PercentageColor As System.Drawing.Color = Color.LimeGreen

    ''' <summary>
    ''' A .NET custom number format made only of digit placeholders with no decimal point, so
    ''' fractions are rounded. For example, 1234.56 shows as 1235. Extra leading placeholders never
    ''' cut off digits, so a longer number still prints in full.
    ''' </summary>
    Public Shared gOptionsMainGrid_Numeric As String = "#########"
    Public Shared gOptionsMainGrid_Alignment As String = "Right"


    Public Shared ResultCreateTableQry As String = Nothing
    Public Shared DrillCreateTableQry As String = Nothing
    Public Shared DrillCreateTableQryResults As String = Nothing
    ''' <summary>
    ''' A .NET custom date format with the hyphens quoted as literals. Day 5 of month 3 shows as
    ''' 05-03 followed by the four-digit year, whatever the culture's date separator is.
    ''' </summary>
    Public Shared gOptionsMainGrid_Date As String = "dd'-'MM'-'yyyy"
    Public Shared gOptionsMainGrid_DateAlignment As String = "Right"
    ''' <summary>
    ''' Starts True, like the print page-number flag below.
    ''' </summary>
    Public Shared WhomToSave As Boolean = True
    Public Shared gOptionsMainGrid_StringAlignment As String = "Left"
    ''' <summary>
    ''' The footer text and page-number flag are default print options. They hold their set values
    ''' until code changes them.
    ''' </summary>
    Public Shared gOptionsPrint_FooterMsg As String = "Report Printed by eCAAT"
    Public Shared gOptionsPrint_PageNos As Boolean = True
    Public Shared outofmaskQry As String = Nothing
    Public Shared TopLastRecordQry As String = Nothing
    Public Shared ExtractSampling As String = Nothing
    Public Shared BenfordFirstQuery As String = Nothing
    Public Shared BenfordSecondQuery As String = Nothing
    Public Shared BenfordsThirdQuery As String = Nothing
    Public Shared BenfordFourthQuery As String = Nothing

    Public Shared ResultFormName As String = Nothing
    ''' <summary>
    ''' Nothing assigned to an Integer gives 0, so this starts at 0.
    ''' </summary>
    Public Shared TagResultValue As Integer = Nothing
    Public Shared SavaAsFilename As String = Nothing
    Public Shared SaveAsFileExt As String = Nothing
    Public Shared gREQryStr As String = Nothing
    Public Shared AppendSecTblList As New ArrayList

    ''' <summary>
    ''' Seven separate statistics lists: numeric, character and date fields, the selected fields,
    ''' and the selected numeric, date and character options.
    ''' </summary>
    Public Shared gCFStatsFldsNum As New ArrayList
    Public Shared gCFStatsFldsChar As New ArrayList
    Public Shared gCFStatsFldsDate As New ArrayList
    Public Shared gCFSelStatsFlds As New ArrayList
    Public Shared gCFSelStatsOptionNumeric As New ArrayList
    Public Shared gCFSelStatsOptionDate As New ArrayList
    Public Shared gCFSelStatsOptionCharacter As New ArrayList
    ''' <summary>
    ''' The six license flags below are Booleans initialized with Nothing, so each reads False until
    ''' assigned.
    ''' </summary>
    Public Shared IseCAATLicensed_New_Logic As Boolean = Nothing
    Public Shared IsTCAATLicensed_New_Logic As Boolean = Nothing
    Public Shared IseCTemplateLicensed_New_Logic As Boolean = Nothing
    Public Shared IseCAATBILicensed_New_Logic As Boolean = Nothing
    Public Shared IseCAATTSLicensed_New_Logic As Boolean = Nothing
    Public Shared IsTCTemplateLicensed_New_Logic As Boolean = Nothing

    ''' <summary>
    ''' These Integers start at 0, and the Strings next to them start as Nothing.
    ''' </summary>
    Public Shared Check_for_Demo_Paid_License As Integer = 0
    Public Shared Demo_Customers_Serial_Key_Mst_Cust_ID As Integer = 0
    Public Shared UType_USer As String = Nothing
    Public Shared Returned_Value_From_Custom_Tab As Integer = 0
    Public Shared Feedback_serialkey As String = Nothing
    ''' <summary>
    ''' An SqlClient connection string that uses SQL Server authentication. It can be given to a
    ''' SqlConnection, such as the private one near the end of this class.
    ''' </summary>
    Public Shared CRM_Connection_String As String = "Data Source=crm-db.example,1433;Initial Catalog=DalleVex_DB;User Id=YOUR_USER;Password=YOUR_PASSWORD"
    Public Shared Time_2_add_For_server As Integer = 750
    Public Shared Time_2_add_For_Azure_server As Integer = 330
    Public Shared Mixpanel_TokenId As String = "YOUR_MIXPANEL_TOKEN"

    ''' <summary>
    ''' VB does not treat the backslash as an escape character, so the doubled backslash in this
    ''' literal stays as two backslash characters.
    ''' </summary>
    Public Shared Reg_Key As String = "eCAAT\\Java_e"
    Public Shared Template_ID As Integer = 0
    Public Shared Schedule_STatus As Boolean = False
    ''' <summary>
    ''' The Temp_rerun_ fields use the same suffixes as the ALgRe fields further down. Nothing
    ''' copies between the two sets, so each field must be assigned on its own.
    ''' </summary>
    Public Shared Temp_rerun_ALgReTblNo As String = Nothing
    Public Shared Temp_rerun_ALgReReviewNo As String = Nothing
    Public Shared Temp_rerun_ALgReTskno As String = Nothing
    Public Shared Temp_rerun_ALgRechkFunc As String = Nothing
    Public Shared Temp_rerun_ALgRetypofFunc As String = Nothing
    Public Shared Temp_rerun_ALgReFirstFld As String = Nothing
    Public Shared Temp_rerun_ALgReSecFld As String = Nothing
    Public Shared Temp_rerun_ALgReMinVal As String = Nothing
    Public Shared Temp_rerun_ALgReMaxVal As String = Nothing
    Public Shared Temp_rerun_ALgReIncrVal As String = Nothing
    Public Shared Temp_rerun_ALgReintFld As String = Nothing
    Public Shared Temp_rerun_ALgRePeriodType As String = Nothing
    Public Shared Temp_rerun_ALgReCondtoDisp As String = Nothing
    Public Shared Temp_rerun_ALgReActualcond As String = Nothing
    Public Shared Temp_rerun_ALgReRngFrom As String = Nothing
    Public Shared Temp_rerun_ALgReRngTo As String = Nothing
    Public Shared Temp_rerun_ALgReResultType As String = Nothing
    Public Shared Temp_rerun_ALgReTblName As String = Nothing
    Public Shared Temp_rerun_ALgReActualTblName As String = Nothing
    Public Shared Temp_rerun_ALgReActualFuncName As String = Nothing
    Public Shared Temp_rerun_ALgReTaskDate As String = Nothing
    Public Shared Temp_rerun_ALgLowerBound As String = Nothing
    Public Shared Temp_rerun_AlgUpperBound As String = Nothing
    ''' <summary>
    ''' This is a single String, while gRESelFld_ToDis is an ArrayList. Moving values between them
    ''' means joining or splitting the items by hand.
    ''' </summary>
    Public Shared Temp_rerun_gRESelFld_ToDis As String = Nothing
    Public Shared Temp_rerun_gTopSummaryChk As String = Nothing
    Public Shared gSoAPAnalyticalFilter As String = ""
    Public Shared gAnalyticalFieldName As String = ""
    Public Shared gReFirstFld As String = Nothing
    Public Shared gReSecFld As String = Nothing
    ''' <summary>
    ''' The decimal count is a Single. Where an Integer is required, such as the digits argument of
    ''' Math.Round, it needs a conversion such as CInt.
    ''' </summary>
    Public Shared gpDecimalNumber As Single = 2
    Public Shared gReMinVal1 As String = Nothing
    Public Shared gReMaxVal As String = Nothing
    Public Shared gReMaxVal1 As String = Nothing
    Public Shared gRePeriodType As String = Nothing
    Public Shared gReHelpVal As Integer = 0

    ''' <summary>
    ''' gLowerBound and gUpperBound are lists, while ALgLowerBound and AlgUpperBound further down
    ''' are single Strings. Copying between them needs a conversion.
    ''' </summary>
    Public Shared gLowerBound As New ArrayList
    Public Shared gUpperBound As New ArrayList

    ''' <summary>
    ''' The field lists below, for all fields, secondary fields, available indexes, string, number,
    ''' money and date fields, statistics and order, are separate ArrayLists created once.
    ''' </summary>
    Public Shared gCFAllFields As New ArrayList
    Public Shared GCFSecFields As New ArrayList
    Public Shared gAvailIndex As New ArrayList

    Public Shared gCFStr As New ArrayList
    Public Shared gCFNum As New ArrayList
    Public Shared gCFMoney As New ArrayList
    Public Shared gCFDate As New ArrayList
    Public Shared gCFStatsFlds As New ArrayList
    Public Shared ApplicationName As String = "eCAAT"
    ''' <summary>
    ''' The two parts are joined with vbNewLine, so the message shows on two lines.
    ''' </summary>
    Public Shared WINCER_Err_Msg As String = " Task cannot be completed , " + vbNewLine + " Please Check your inputs."
    Public Shared gCFOrderFields As New ArrayList
    ''' <summary>
    ''' Every statistic switch below starts True, so all statistics are on by default. Each one must
    ''' be turned off on its own.
    ''' </summary>
    Public Shared gStatNumTotRows As Boolean = True

    Public Shared gStatNumAvgPos As Boolean = True
    Public Shared gStatNumNOOfNeg As Boolean = True
    Public Shared gStatNumNOOfPos As Boolean = True
    Public Shared gStatNumSumNeg As Boolean = True
    Public Shared gStatNumAVGNeg As Boolean = True
    Public Shared gStatNumNoOfZero As Boolean = True
    Public Shared gStatNumRecMax As Boolean = True
    Public Shared gStatNumRecMIN As Boolean = True
    Public Shared gStatNumNet As Boolean = True
    Public Shared gStatNumAbs As Boolean = True
    Public Shared gStatNumRange As Boolean = True
    Public Shared gStatNumVar As Boolean = True
    Public Shared gStatNumMax As Boolean = True
    Public Shared gStatNumMin As Boolean = True
    Public Shared gStatNumNoOfNull As Boolean = True
    Public Shared gStatNumSum As Boolean = True

    ''' <summary>
    ''' The date switches have one flag for each calendar month, January to December, next to the
    ''' total, null-count and earliest/latest flags.
    ''' </summary>
    Public Shared gStatDateTot As Boolean = True
    Public Shared gStatDateJan As Boolean = True
    Public Shared gStatDateFeb As Boolean = True
    Public Shared gStatDateMar As Boolean = True
    Public Shared gStatDateApr As Boolean = True
    Public Shared gStatDateMay As Boolean = True
    Public Shared gStatDateJune As Boolean = True
    Public Shared gStatDateJuly As Boolean = True
    Public Shared gStatDateAug As Boolean = True
    Public Shared gStatDateSep As Boolean = True
    Public Shared gStatDateOct As Boolean = True
    Public Shared gStatDateNov As Boolean = True
    Public Shared gStatDateDec As Boolean = True
    Public Shared gStatDateNoOfNull As Boolean = True
    Public Shared gStatDateLatest As Boolean = True
    Public Shared gStatDateRecEarl As Boolean = True
    Public Shared gStatDateRecLate As Boolean = True
    Public Shared gStatDateEarl As Boolean = True
    ''' <summary>
    ''' The four character switches start True, like the numeric and date switches.
    ''' </summary>
    Public Shared gStatCharTot As Boolean = True
    Public Shared gStatCharStart As Boolean = True
    Public Shared gStatCharNoOfNull As Boolean = True
    Public Shared gStatCharEnd As Boolean = True

    ''' <summary>
    ''' These counters are Integers that start at 0. VB checks Integer overflow by default, so going
    ''' past 2,147,483,647 throws OverflowException rather than wrapping around.
    ''' </summary>
    Public Shared Pertype As Integer = 0
    Public Shared RCount As Integer = 0
    Public Shared WCount As Integer = 0
    Public Shared SCount As Integer = 0
    Public Shared HCCount As Integer = 0
    Public Shared OFMask As Integer = 0
    Public Shared SSCount As Integer = 0
    Public Shared QBFCount As Integer = 0
    Public Shared IndexCount As Integer = 0
    Public Shared SSBGCount As Integer = 0
    Public Shared count As Integer = 0
    Public Shared SNCount As Integer = 0
    Public Shared SCCount As Integer = 0
    Public Shared SDCount As Integer = 0
    Public Shared SKCount As Integer = 0
    Public Shared ACount As Integer = 0
    Public Shared MISCount As Integer = 0
    Public Shared QSCount As Integer = 0
    Public Shared KSCount As Integer = 0
    Public Shared total As Integer = 0
    Public Shared CumTotal As Integer = 0
    Public Shared CCount As Integer = 0
    Public Shared DICount As Integer = 0
    Public Shared UICount As Integer = 0
    Public Shared DNDICount As Integer = 0
    Public Shared DNDUCount As Integer = 0
    Public Shared SUMDupCount As Integer = 0
    Public Shared NGapsCount As Integer = 0
    Public Shared CGapCount As Integer = 0
    Public Shared DGapsCount As Integer = 0
    Public Shared SeqCount As Integer = 0
    Public Shared PerCount As Integer = 0
    Public Shared DDCount As Integer = 0
    Public Shared TLXCount As Integer = 0
    Public Shared JCount As Integer = 0
    Public Shared RBCount As Integer = 0
    Public Shared CFCount As Integer = 0
    Public Shared AFCount As Integer = 0
    Public Shared ACCount As Integer = 0
    Public Shared RSCount As Integer = 0
    Public Shared CSheet As Integer = 0
    Public Shared SPColCount As Integer = 0
    Public Shared CCCount As Integer = 0
    Public Shared RDCount As Integer = 0
    Public Shared SUMDCount As Integer = 0
    Public Shared BenCount1 As Integer = 0
    Public Shared BenCount2 As Integer = 0
    Public Shared BenCount3 As Integer = 0
    Public Shared BenCount4 As Integer = 0
    Public Shared BenCountF2 As Integer = 0
    Public Shared BenCountF3 As Integer = 0
    Public Shared StrRanNumeric As Integer = 0
    Public Shared StrRanDate As Integer = 0
    Public Shared StrRanChar As Integer = 0
    Public Shared IndexSheetCount As Integer = 0
    Public Shared Outliers As Integer = 0
    Public Shared DC As Integer = 0
    Public Shared SN As Integer = 0
    Public Shared SC As Integer = 0
    Public Shared SD As Integer = 0
    Public Shared DA As Integer = 0
    Public Shared DMIS As Integer = 0
    Public Shared DCount As Integer = 0
    Public Shared DTotal As Integer = 0
    Public Shared SUMQC As Integer = 0
    Public Shared SumKC As Integer = 0
    Public Shared DTopLastX As Integer = 0
    Public Shared DSummarizeDuplicatesSingle As Integer = 0
    Public Shared DSummarizeDuplicates As Integer = 0

    ''' <summary>
    ''' Two separate schema tables. Each keeps whatever columns were last loaded into it.
    ''' </summary>
    Public Shared SchemaTable1 As New DataTable
    Public Shared SchemaTable2 As New DataTable
    Public Shared TopLastQry As String = Nothing
    ''' <summary>
    ''' Both Pareto values are Integers that start at 0.
    ''' </summary>
    Public Shared Pareto_FldCount As Integer = 0
    Public Shared Pareto_ChkFlag As Integer = 0

    ''' <summary>
    ''' The ALgRe fields are all Strings, including the numbered and boundary values, so the
    ''' minimum, maximum and increment values must be converted before they are compared as numbers.
    ''' </summary>
    Public Shared ALgReTblNo As String = Nothing
    Public Shared ALgReReviewNo As String = Nothing
    Public Shared ALgReTskno As String = Nothing
    Public Shared ALgRechkFunc As String = Nothing
    Public Shared ALgRetypofFunc As String = Nothing
    Public Shared ALgReFirstFld As String = Nothing
    Public Shared ALgReSecFld As String = Nothing
    Public Shared ALgReMinVal As String = Nothing
    Public Shared ALgReMaxVal As String = Nothing
    Public Shared ALgReIncrVal As String = Nothing
    Public Shared ALgReintFld As String = Nothing
    Public Shared ALgRePeriodType As String = Nothing
    Public Shared ALgReCondtoDisp As String = Nothing
    Public Shared ALgReActualcond As String = Nothing
    Public Shared ALgReRngFrom As String = Nothing
    Public Shared ALgReRngTo As String = Nothing
    Public Shared ALgReResultType As String = Nothing
    Public Shared ALgReTblName As String = Nothing
    Public Shared ALgReActualTblName As String = Nothing
    Public Shared ALgReActualFuncName As String = Nothing
    Public Shared ALgReTaskDate As String = Nothing
    Public Shared ALgLowerBound As String = Nothing
    Public Shared AlgUpperBound As String = Nothing
    ''' <summary>
    ''' This field has no Temp_rerun_ counterpart, so a copy between the two sets leaves it out.
    ''' </summary>
    Public Shared ALgReGrowthFactorStatus As String = Nothing
    ''' <summary>
    ''' Private and Shared, so only members of this class can read it. It starts True.
    ''' </summary>
    Private Shared ValidateQry As Boolean = True
    ''' <summary>
    ''' Thirteen separate panel-state lists, each created once and kept for the session. Saving the
    ''' state of one panel set does not touch the others.
    ''' </summary>
    Public Shared PanelStatus_Arry As New ArrayList
    Public Shared eCTemp_PanelStatus_Arry As New ArrayList
    Public Shared TC_PanelStatus_Arry As New ArrayList
    Public Shared TCTemp_PanelStatus_Arry As New ArrayList
    Public Shared BI_PanelStatus_Arry As New ArrayList
    Public Shared TS_PanelStatus_Arry As New ArrayList
    Public Shared SC_PanelStatus_Arry As New ArrayList
    Public Shared SCTemp_PanelStatus_Arry As New ArrayList
    Public Shared eCPro_PanelStatus_Arry As New ArrayList
    Public Shared TCPro_PanelStatus_Arry As New ArrayList
    Public Shared eCTempPro_PanelStatus_Arry As New ArrayList
    Public Shared TCTempPro_PanelStatus_Arry As New ArrayList
    Public Shared GSTCAAT_PanelStatus_Arry As New ArrayList


    ''' <summary>
    ''' Holds workbook entries as Object items for the session. It must be cleared before it is
    ''' refilled.
    ''' </summary>
    Public Shared AutoOpenWorkbooks As New ArrayList


    ''' <summary>
    ''' Created with no connection string, so a connection string must be assigned before Open, or
    ''' Open throws InvalidOperationException. Only members of this class can reach it.
    ''' </summary>
    Private Shared SQLDBConn As New SqlClient.SqlConnection
    ''' <summary>
    ''' The command is not linked to SQLDBConn when it is created. Its Connection property must be
    ''' set before any Execute call, and a single shared command should not run on more than one
    ''' thread at a time.
    ''' </summary>
    Private Shared SQLCmd As New SqlClient.SqlCommand
    ''' <summary>
    ''' Private Strings that start as Nothing and can only be reached from inside this class.
    ''' </summary>
    Private Shared gWinUn_CRM As String = Nothing
    Private Shared gWinPwd_CRM As String = Nothing

    ''' <summary>
    ''' Holds request text as a plain String. It starts as Nothing until code assigns it.
    ''' </summary>
    Public Shared RequestXML As String = Nothing

End Class

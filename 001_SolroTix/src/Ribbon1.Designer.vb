Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ribbon1))
        Me.eCAATEnt = Me.Factory.CreateRibbonTab()
        Me.Group_Curate = Me.Factory.CreateRibbonGroup()
        Me.Mnu_Cells = Me.Factory.CreateRibbonMenu()
        Me.Mnu_RemoveNACharacter = Me.Factory.CreateRibbonButton()
        Me.Mnu_RemoveNNCharacter = Me.Factory.CreateRibbonButton()
        Me.Mnu_RemoveNANCharacter = Me.Factory.CreateRibbonButton()
        Me.Separator13 = Me.Factory.CreateRibbonSeparator()
        Me.Mnu_RemoveMultipleSpaces = Me.Factory.CreateRibbonButton()
        Me.Mnu_RemoveAllSpaces = Me.Factory.CreateRibbonButton()
        Me.Mnu_RemoveLeadingSpaces = Me.Factory.CreateRibbonButton()
        Me.Mnu_RemoveTrailigSpaces = Me.Factory.CreateRibbonButton()
        Me.Mnu_LeadingTrailingSpaces = Me.Factory.CreateRibbonButton()
        Me.Separator10 = Me.Factory.CreateRibbonSeparator()
        Me.Mnu_AdvancedCharacterRemoval = Me.Factory.CreateRibbonButton()
        Me.Mnu_RemoveLeadingCharacters = Me.Factory.CreateRibbonButton()
        Me.Mnu_RemoveEndingCharacters = Me.Factory.CreateRibbonButton()
        Me.Mnu_RemoveAllFromXCharacters = Me.Factory.CreateRibbonButton()
        Me.Mnu_RemovePhantomLinks = Me.Factory.CreateRibbonButton()
        Me.Separator2 = Me.Factory.CreateRibbonSeparator()
        Me.Mnu_DeleteObjectsImages = Me.Factory.CreateRibbonButton()
        Me.Mnu_TopXRows = Me.Factory.CreateRibbonButton()
        Me.Mnu_Remove_Empty_Row = Me.Factory.CreateRibbonButton()
        Me.Mnu_Remove_Empty_Column = Me.Factory.CreateRibbonButton()
        Me.Mnu_RemoveAllBlankSheets = Me.Factory.CreateRibbonButton()
        Me.Mnu_Transform = Me.Factory.CreateRibbonMenu()
        Me.Mnu_ExtractVisibleCells = Me.Factory.CreateRibbonButton()
        Me.Mnu_FillFromAbove = Me.Factory.CreateRibbonButton()
        Me.Mnu_FixDate = Me.Factory.CreateRibbonButton()
        Me.Mnu_ReversePolarity = Me.Factory.CreateRibbonButton()
        Me.Mnu_TrimAndClean = Me.Factory.CreateRibbonButton()
        Me.Separator14 = Me.Factory.CreateRibbonSeparator()
        Me.Mnu_PurifyExcel = Me.Factory.CreateRibbonButton()
        Me.Mnu_HarmoniseData = Me.Factory.CreateRibbonButton()
        Me.Mnu_OptimiseSheet = Me.Factory.CreateRibbonButton()
        Me.Mnu_ChangeDataType = Me.Factory.CreateRibbonButton()
        Me.Mnu_ConvertCells = Me.Factory.CreateRibbonMenu()
        Me.Mnu_FileFormat = Me.Factory.CreateRibbonButton()
        Me.Mnu_RngToPDF = Me.Factory.CreateRibbonButton()
        Me.Mnu_WorksheetToImage = Me.Factory.CreateRibbonButton()
        Me.Mnu_ReplaceBlankWithZero = Me.Factory.CreateRibbonButton()
        Me.Mnu_RngToImg = Me.Factory.CreateRibbonButton()
        Me.Mnu_NumerToWords = Me.Factory.CreateRibbonButton()
        Me.Mnu_RoundOff = Me.Factory.CreateRibbonButton()
        Me.Mnu_AddText = Me.Factory.CreateRibbonButton()
        Me.Mnu_Highlight = Me.Factory.CreateRibbonMenu()
        Me.Mnu_HighlightNegativeNos = Me.Factory.CreateRibbonButton()
        Me.Mnu_highlightSpecificValue = Me.Factory.CreateRibbonButton()
        Me.Mnu_HighlightAlternateRows = Me.Factory.CreateRibbonButton()
        Me.Mnu_HighlightMispelledWords = Me.Factory.CreateRibbonButton()
        Me.Mnu_HighlightErrors = Me.Factory.CreateRibbonButton()
        Me.Mnu_Inconsistent_Formulas = Me.Factory.CreateRibbonButton()
        Me.Mnu_Inconsistent_DateFormat = Me.Factory.CreateRibbonButton()
        Me.Mnu_Inconsistent_Data_Format = Me.Factory.CreateRibbonButton()
        Me.Mnu_HighlightCommentCells = Me.Factory.CreateRibbonButton()
        Me.Mnu_HighlightBlankwithInvisibleSpace = Me.Factory.CreateRibbonButton()
        Me.Group_Profile = Me.Factory.CreateRibbonGroup()
        Me.Mnu_Data = Me.Factory.CreateRibbonMenu()
        Me.Mnu_StratifyGallery = Me.Factory.CreateRibbonMenu()
        Me.Mnu_SatNumericB = Me.Factory.CreateRibbonButton()
        Me.Mnu_SatDateB = Me.Factory.CreateRibbonButton()
        Me.Mnu_SatCharacterB = Me.Factory.CreateRibbonButton()
        Me.Mnu_SatKeyfield = Me.Factory.CreateRibbonButton()
        Me.Mnu_Aging_TwoFld = Me.Factory.CreateRibbonButton()
        Me.Mnu_Summarize = Me.Factory.CreateRibbonMenu()
        Me.Mnu_QuickSummarise = Me.Factory.CreateRibbonButton()
        Me.Mnu_KeyFiledSummarise = Me.Factory.CreateRibbonButton()
        Me.Mnu_Analysis_Totals = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Count = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sum = Me.Factory.CreateRibbonButton()
        Me.Separator5 = Me.Factory.CreateRibbonSeparator()
        Me.Mnu_CumulativeTotal = Me.Factory.CreateRibbonButton()
        Me.Mnu_Data_Classification = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Data_Quadrants = Me.Factory.CreateRibbonButton()
        Me.Mnu_Percentile = Me.Factory.CreateRibbonButton()
        Me.Mnu_Data_Cluster = Me.Factory.CreateRibbonButton()
        Me.Mnu_Pattern = Me.Factory.CreateRibbonButton()
        Me.Mnu_Classify = Me.Factory.CreateRibbonButton()
        Me.Mnu_ClassifyNew = Me.Factory.CreateRibbonButton()
        Me.Mnu_Add_Remarks = Me.Factory.CreateRibbonButton()
        Me.Mnu_Aging = Me.Factory.CreateRibbonButton()
        Me.Mnu_TopToLastXRecords = Me.Factory.CreateRibbonButton()
        Me.Mnu_FuzzyMatch = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Arrange = Me.Factory.CreateRibbonButton()
        Me.Mnu_Near = Me.Factory.CreateRibbonButton()
        Me.Mnu_Normalize = Me.Factory.CreateRibbonButton()
        Me.Mnu_Similar = Me.Factory.CreateRibbonButton()
        Me.Mnu_Soundex_SoundsLike = Me.Factory.CreateRibbonButton()
        Me.Mnu_SplitSheet = Me.Factory.CreateRibbonMenu()
        Me.Mnu_SplitSheetByGroup = Me.Factory.CreateRibbonButton()
        Me.Mnu_SplitSheetByDate = Me.Factory.CreateRibbonButton()
        Me.Separator8 = Me.Factory.CreateRibbonSeparator()
        Me.Mnu_SplitSegment = Me.Factory.CreateRibbonButton()
        Me.Mnu_SplitByValues = Me.Factory.CreateRibbonButton()
        Me.Mnu_SplitSheet_Delimiter = Me.Factory.CreateRibbonButton()
        Me.Mnu_By_DateTime = Me.Factory.CreateRibbonButton()
        Me.Mnu_SplitSheet_ByColumns = Me.Factory.CreateRibbonButton()
        Me.Mnu_ProfileDetails = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Statistics = Me.Factory.CreateRibbonButton()
        Me.Mnu_Column_Properties = Me.Factory.CreateRibbonButton()
        Me.Mnu_SplitColumn = Me.Factory.CreateRibbonButton()
        Me.Mnu_CombineColumn = Me.Factory.CreateRibbonButton()
        Me.Mnu_AddAuto_No = Me.Factory.CreateRibbonButton()
        Me.Mnu_Extract_EmailID = Me.Factory.CreateRibbonButton()
        Me.Group_Analyse = Me.Factory.CreateRibbonGroup()
        Me.Mnu_Identify = Me.Factory.CreateRibbonMenu()
        Me.Mnu_DuplicatesGallery = Me.Factory.CreateRibbonMenu()
        Me.Mnu_DuplicateIdentify = Me.Factory.CreateRibbonButton()
        Me.Mnu_DuplicateUnique = Me.Factory.CreateRibbonButton()
        Me.Mnu_DuplicateRemove = Me.Factory.CreateRibbonButton()
        Me.Mnu_SameSameSimilarity = Me.Factory.CreateRibbonButton()
        Me.Mnu_DuplicatesInSameRow = Me.Factory.CreateRibbonButton()
        Me.Mnu_GapsGallery = Me.Factory.CreateRibbonMenu()
        Me.Mnu_GapsNumericB = Me.Factory.CreateRibbonButton()
        Me.Mnu_GapsDateB = Me.Factory.CreateRibbonButton()
        Me.Mnu_GapsCharacterB = Me.Factory.CreateRibbonButton()
        Me.Mnu_IdentifyFormat = Me.Factory.CreateRibbonButton()
        Me.Mnu_MandatoryData = Me.Factory.CreateRibbonButton()
        Me.Mnu_IdentifySpecificChar = Me.Factory.CreateRibbonButton()
        Me.Mnu_AnalyseChanges = Me.Factory.CreateRibbonMenu()
        Me.Mnu_DateDiffB = Me.Factory.CreateRibbonButton()
        Me.Mnu_SequenceB = Me.Factory.CreateRibbonButton()
        Me.Mnu_IdentifyChanges = Me.Factory.CreateRibbonButton()
        Me.Mnu_AnalyseOutliers = Me.Factory.CreateRibbonMenu()
        Me.Mnu_OutMask = Me.Factory.CreateRibbonButton()
        Me.Mnu_OutofBounds = Me.Factory.CreateRibbonButton()
        Me.Mnu_Outliers = Me.Factory.CreateRibbonButton()
        Me.Mnu_Advance_Statistics = Me.Factory.CreateRibbonMenu()
        Me.Mnu_BenfordsLaw = Me.Factory.CreateRibbonButton()
        Me.Mnu_TrendAnalysis = Me.Factory.CreateRibbonButton()
        Me.Mnu_TimeSeries = Me.Factory.CreateRibbonButton()
        Me.Mnu_Correlation = Me.Factory.CreateRibbonButton()
        Me.Group_Sampling = Me.Factory.CreateRibbonGroup()
        Me.Mnu_By_Selection = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Systematic = Me.Factory.CreateRibbonButton()
        Me.Mnu_Random = Me.Factory.CreateRibbonButton()
        Me.Mnu_TopLastX = Me.Factory.CreateRibbonButton()
        Me.Mnu_Samp_Criteria = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Sampling_Analysis = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Sampl_NumericAnalysis = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampl_CharAnalysis = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampling_Number = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampl_Statistics = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampl_Exceptions = Me.Factory.CreateRibbonButton()
        Me.Mnu_Samp_Search = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampl_QueryByValues = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampl_ListOfValues = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampl_DuplicateIdentify = Me.Factory.CreateRibbonButton()
        Me.Mnu_RandomProfile = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Stratified = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Sampl_SatNumericB = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampl_SatDateB = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampl_SatCharacterB = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampl_Aging_TwoFld = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampl_Classification = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Sampl_Quadrants = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampling_Percentile = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampling_Data_Cluster = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampl_Pattern = Me.Factory.CreateRibbonButton()
        Me.Mnu_StratifiedRandom = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampling_QuickSummarise = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampling_Classify = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampling_AgingSummary = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampling_MIS = Me.Factory.CreateRibbonButton()
        Me.Mnu_RandomAnalysis = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Sampling_ParetoAnalysis = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampling_ABCAnalysis = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampling_ABCDAnalysis = Me.Factory.CreateRibbonButton()
        Me.Mnu_RSF_Sampling = Me.Factory.CreateRibbonButton()
        Me.Mnu_MVF_Sampling = Me.Factory.CreateRibbonButton()
        Me.Mnu_Sampling_BenfordsLaw = Me.Factory.CreateRibbonButton()
        Me.Group_Investigate = Me.Factory.CreateRibbonGroup()
        Me.Mnu_InvestigateAnalysis = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Comparative = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Compare_IN_Column = Me.Factory.CreateRibbonMenu()
        Me.Mnu_CompareNColumn = Me.Factory.CreateRibbonButton()
        Me.Mnu_CompareNColumnMultiple = Me.Factory.CreateRibbonButton()
        Me.Mnu_CompareNColumn4Files = Me.Factory.CreateRibbonButton()
        Me.Mnu_Compare_N_Column = Me.Factory.CreateRibbonButton()
        Me.Mnu_CompareSheet = Me.Factory.CreateRibbonButton()
        Me.Mnu_CompareColumns = Me.Factory.CreateRibbonButton()
        Me.Mnu_CompareFile = Me.Factory.CreateRibbonButton()
        Me.Mnu_Compare_ByMultipleFiles = Me.Factory.CreateRibbonButton()
        Me.Mnu_Value_Analysis = Me.Factory.CreateRibbonButton()
        Me.Mnu_StrataAnalysis = Me.Factory.CreateRibbonButton()
        Me.Mnu_By_Period = Me.Factory.CreateRibbonButton()
        Me.Mnu_3D_Reports = Me.Factory.CreateRibbonMenu()
        Me.Mnu_MIS_3D = Me.Factory.CreateRibbonButton()
        Me.Mnu_StratifyNumeric = Me.Factory.CreateRibbonButton()
        Me.Mnu_StratifyCharacter = Me.Factory.CreateRibbonButton()
        Me.Mnu_StratifyAgingTwoFlds = Me.Factory.CreateRibbonButton()
        Me.Mnu_StratifyAging = Me.Factory.CreateRibbonButton()
        Me.Mnu_MisB = Me.Factory.CreateRibbonButton()
        Me.Mnu_ParetoAnalysis = Me.Factory.CreateRibbonButton()
        Me.Mnu_ABCAnalysis = Me.Factory.CreateRibbonButton()
        Me.Mnu_ABCD_Analysis = Me.Factory.CreateRibbonButton()
        Me.Mnu_RSF = Me.Factory.CreateRibbonButton()
        Me.Mnu_MVF = Me.Factory.CreateRibbonButton()
        Me.Mnu_Compute_Compare = Me.Factory.CreateRibbonButton()
        Me.Mnu_ComputeAndCompareCalculator = Me.Factory.CreateRibbonButton()
        Me.Mnu_Compute4Conditions = Me.Factory.CreateRibbonButton()
        Me.Mnu_Range = Me.Factory.CreateRibbonButton()
        Me.Mnu_forPivotColumns = Me.Factory.CreateRibbonButton()
        Me.Mnu_for_Sparklines = Me.Factory.CreateRibbonButton()
        Me.Mnu_InvestigateQuery = Me.Factory.CreateRibbonMenu()
        Me.Mnu_NumberAnalysis = Me.Factory.CreateRibbonButton()
        Me.Mnu_CharacterAnalysis = Me.Factory.CreateRibbonButton()
        Me.Mnu_ExceptionalReport = Me.Factory.CreateRibbonButton()
        Me.Mnu_ListToFind = Me.Factory.CreateRibbonButton()
        Me.Mnu_List_To_Delete = Me.Factory.CreateRibbonButton()
        Me.Mnu_ECE_ListToFilter = Me.Factory.CreateRibbonButton()
        Me.Mnu_ECE_FilterAndExtract = Me.Factory.CreateRibbonButton()
        Me.Mnu_VerifyNumbers = Me.Factory.CreateRibbonButton()
        Me.Mnu_QueryByValues = Me.Factory.CreateRibbonButton()
        Me.Mnu_InvestigateRelate = Me.Factory.CreateRibbonMenu()
        Me.Mnu_AppendFiles = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Appand = Me.Factory.CreateRibbonButton()
        Me.Mnu_UnmatchedColumn = Me.Factory.CreateRibbonButton()
        Me.Mnu_Data_Validate = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Date = Me.Factory.CreateRibbonButton()
        Me.Mnu_Totals = Me.Factory.CreateRibbonButton()
        Me.Mnu_Duplicates = Me.Factory.CreateRibbonButton()
        Me.Mnu_SimpleJoin = Me.Factory.CreateRibbonButton()
        Me.Mnu_JoinFiles = Me.Factory.CreateRibbonButton()
        Me.Mnu_JoinAndCompute2Files = Me.Factory.CreateRibbonButton()
        Me.Mnu_Link_Analysis = Me.Factory.CreateRibbonButton()
        Me.Mnu_JoinAndComputeMultiple = Me.Factory.CreateRibbonButton()
        Me.Mnu_3WayMatching = Me.Factory.CreateRibbonButton()
        Me.Mnu_Consolidate = Me.Factory.CreateRibbonButton()
        Me.Mnu_DataAggregation = Me.Factory.CreateRibbonButton()
        Me.Separator1 = Me.Factory.CreateRibbonSeparator()
        Me.Mnu_CompareTbs = Me.Factory.CreateRibbonButton()
        Me.Mnu_Templates = Me.Factory.CreateRibbonMenu()
        Me.Mnu_ValidateMenu = Me.Factory.CreateRibbonMenu()
        Me.Mnu_PANValidation = Me.Factory.CreateRibbonButton()
        Me.Mnu_ValidateGSTIN = Me.Factory.CreateRibbonButton()
        Me.Mnu_ValidateEmailIds = Me.Factory.CreateRibbonButton()
        Me.Mnu_ValidateDomain = Me.Factory.CreateRibbonButton()
        Me.Mnu_ValidateMobileNumber = Me.Factory.CreateRibbonButton()
        Me.Mnu_Financial_Analysis_Models = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Altman_ZScore = Me.Factory.CreateRibbonButton()
        Me.Mnu_BeneishMScore = Me.Factory.CreateRibbonButton()
        Me.Mnu_LuhnAlgorithm = Me.Factory.CreateRibbonButton()
        Me.Mnu_Authentication = Me.Factory.CreateRibbonButton()
        Me.Mnu_Existance = Me.Factory.CreateRibbonButton()
        Me.Mnu_AnalyticalReview = Me.Factory.CreateRibbonButton()
        Me.Mnu_Back_Dated_Trans = Me.Factory.CreateRibbonButton()
        Me.Mnu_DebitCredit = Me.Factory.CreateRibbonButton()
        Me.Mnu_InsertMultipleSheets = Me.Factory.CreateRibbonButton()
        Me.Mnu_AgeCalculator = Me.Factory.CreateRibbonButton()
        Me.Group_Utilities = Me.Factory.CreateRibbonGroup()
        Me.Mnu_OpenSampleData = Me.Factory.CreateRibbonButton()
        Me.Mnu_Workbooks = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Sheets = Me.Factory.CreateRibbonMenu()
        Me.IndexSheets = Me.Factory.CreateRibbonButton()
        Me.Mnu_ArrangeSheets = Me.Factory.CreateRibbonButton()
        Me.Mnu_HideUnhideSheets = Me.Factory.CreateRibbonButton()
        Me.Mnu_SearchAndRun = Me.Factory.CreateRibbonButton()
        Me.Grp_Analysis = Me.Factory.CreateRibbonGroup()
        Me.Mnu_OneClick = Me.Factory.CreateRibbonButton()
        Me.Grp_Help_Options = Me.Factory.CreateRibbonGroup()
        Me.Mnu_Help = Me.Factory.CreateRibbonMenu()
        Me.Mnu_Help_FAQ = Me.Factory.CreateRibbonButton()
        Me.Mnu_Help_Contents = Me.Factory.CreateRibbonButton()
        Me.Mnu_eC_ReleaseNote = Me.Factory.CreateRibbonButton()
        Me.Mnu_Updates = Me.Factory.CreateRibbonButton()
        Me.Mnu_EC_TestData = Me.Factory.CreateRibbonButton()
        Me.Mnu_TipOfTheDay = Me.Factory.CreateRibbonButton()
        Me.Mnu_Options = Me.Factory.CreateRibbonMenu()
        Me.Mnu_EC_NewActivate = Me.Factory.CreateRibbonMenu()
        Me.Mnu_eCAAT_New_License = Me.Factory.CreateRibbonButton()
        Me.Mnu_eCAAT_Demo_License = Me.Factory.CreateRibbonButton()
        Me.Mnu_Renewal_Add_License_eCAAT = Me.Factory.CreateRibbonButton()
        Me.Mnu_eCAAT_Surrender_License = Me.Factory.CreateRibbonButton()
        Me.Mnu_eCAAT_ReActivate = Me.Factory.CreateRibbonMenu()
        Me.Mnu_eCAAT_Reactivate_Surrender_License = Me.Factory.CreateRibbonButton()
        Me.Mnu_eCAAT_Reactivate_Formatted_License = Me.Factory.CreateRibbonButton()
        Me.Mnu_Register_eCAAT = Me.Factory.CreateRibbonButton()
        Me.Mnu_ABoutUs = Me.Factory.CreateRibbonButton()
        Me.Group_Activate_Wincaat = Me.Factory.CreateRibbonGroup()
        Me.Mnu_WinCAAT_NewActivate = Me.Factory.CreateRibbonMenu()
        Me.Btn_WinCAAT_NewLicense = Me.Factory.CreateRibbonButton()
        Me.Mnu_WinCAAT_Demo_License = Me.Factory.CreateRibbonButton()
        Me.Mnu_WincAAT_Renew_Add = Me.Factory.CreateRibbonButton()
        Me.Mnu_WinCAAT_ReActivate = Me.Factory.CreateRibbonMenu()
        Me.Btn_WinCAAT_Reactivate_Surrender_License = Me.Factory.CreateRibbonButton()
        Me.Btn_WinCAAT_Reactivate_Formatted_License = Me.Factory.CreateRibbonButton()
        Me.Btn_Migrate_License_To_Loc_Mac = Me.Factory.CreateRibbonButton()
        Me.niMain = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.BGW_Download = New System.ComponentModel.BackgroundWorker()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.Menu1 = Me.Factory.CreateRibbonMenu()
        Me.eCAATEnt.SuspendLayout()
        Me.Group_Curate.SuspendLayout()
        Me.Group_Profile.SuspendLayout()
        Me.Group_Analyse.SuspendLayout()
        Me.Group_Sampling.SuspendLayout()
        Me.Group_Investigate.SuspendLayout()
        Me.Group_Utilities.SuspendLayout()
        Me.Grp_Analysis.SuspendLayout()
        Me.Grp_Help_Options.SuspendLayout()
        Me.Group_Activate_Wincaat.SuspendLayout()
        Me.SuspendLayout()
        '
        'eCAATEnt
        '
        Me.eCAATEnt.Groups.Add(Me.Group_Curate)
        Me.eCAATEnt.Groups.Add(Me.Group_Profile)
        Me.eCAATEnt.Groups.Add(Me.Group_Analyse)
        Me.eCAATEnt.Groups.Add(Me.Group_Sampling)
        Me.eCAATEnt.Groups.Add(Me.Group_Investigate)
        Me.eCAATEnt.Groups.Add(Me.Group_Utilities)
        Me.eCAATEnt.Groups.Add(Me.Grp_Analysis)
        Me.eCAATEnt.Groups.Add(Me.Grp_Help_Options)
        Me.eCAATEnt.Groups.Add(Me.Group_Activate_Wincaat)
        resources.ApplyResources(Me.eCAATEnt, "eCAATEnt")
        Me.eCAATEnt.Name = "eCAATEnt"
        '
        'Group_Curate
        '
        Me.Group_Curate.Items.Add(Me.Mnu_Cells)
        Me.Group_Curate.Items.Add(Me.Mnu_Transform)
        Me.Group_Curate.Items.Add(Me.Mnu_ConvertCells)
        Me.Group_Curate.Items.Add(Me.Mnu_Highlight)
        resources.ApplyResources(Me.Group_Curate, "Group_Curate")
        Me.Group_Curate.Name = "Group_Curate"
        '
        'Mnu_Cells
        '
        Me.Mnu_Cells.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_Cells.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Remove
        Me.Mnu_Cells.Items.Add(Me.Mnu_RemoveNACharacter)
        Me.Mnu_Cells.Items.Add(Me.Mnu_RemoveNNCharacter)
        Me.Mnu_Cells.Items.Add(Me.Mnu_RemoveNANCharacter)
        Me.Mnu_Cells.Items.Add(Me.Separator13)
        Me.Mnu_Cells.Items.Add(Me.Mnu_RemoveMultipleSpaces)
        Me.Mnu_Cells.Items.Add(Me.Mnu_RemoveAllSpaces)
        Me.Mnu_Cells.Items.Add(Me.Mnu_RemoveLeadingSpaces)
        Me.Mnu_Cells.Items.Add(Me.Mnu_RemoveTrailigSpaces)
        Me.Mnu_Cells.Items.Add(Me.Mnu_LeadingTrailingSpaces)
        Me.Mnu_Cells.Items.Add(Me.Separator10)
        Me.Mnu_Cells.Items.Add(Me.Mnu_AdvancedCharacterRemoval)
        Me.Mnu_Cells.Items.Add(Me.Mnu_RemoveLeadingCharacters)
        Me.Mnu_Cells.Items.Add(Me.Mnu_RemoveEndingCharacters)
        Me.Mnu_Cells.Items.Add(Me.Mnu_RemoveAllFromXCharacters)
        Me.Mnu_Cells.Items.Add(Me.Mnu_RemovePhantomLinks)
        Me.Mnu_Cells.Items.Add(Me.Separator2)
        Me.Mnu_Cells.Items.Add(Me.Mnu_DeleteObjectsImages)
        Me.Mnu_Cells.Items.Add(Me.Mnu_TopXRows)
        Me.Mnu_Cells.Items.Add(Me.Mnu_Remove_Empty_Row)
        Me.Mnu_Cells.Items.Add(Me.Mnu_Remove_Empty_Column)
        Me.Mnu_Cells.Items.Add(Me.Mnu_RemoveAllBlankSheets)
        resources.ApplyResources(Me.Mnu_Cells, "Mnu_Cells")
        Me.Mnu_Cells.Name = "Mnu_Cells"
        Me.Mnu_Cells.ShowImage = True
        '
        'Mnu_RemoveNACharacter
        '
        resources.ApplyResources(Me.Mnu_RemoveNACharacter, "Mnu_RemoveNACharacter")
        Me.Mnu_RemoveNACharacter.Name = "Mnu_RemoveNACharacter"
        Me.Mnu_RemoveNACharacter.ShowImage = True
        '
        'Mnu_RemoveNNCharacter
        '
        resources.ApplyResources(Me.Mnu_RemoveNNCharacter, "Mnu_RemoveNNCharacter")
        Me.Mnu_RemoveNNCharacter.Name = "Mnu_RemoveNNCharacter"
        Me.Mnu_RemoveNNCharacter.ShowImage = True
        '
        'Mnu_RemoveNANCharacter
        '
        resources.ApplyResources(Me.Mnu_RemoveNANCharacter, "Mnu_RemoveNANCharacter")
        Me.Mnu_RemoveNANCharacter.Name = "Mnu_RemoveNANCharacter"
        Me.Mnu_RemoveNANCharacter.ShowImage = True
        '
        'Separator13
        '
        Me.Separator13.Name = "Separator13"
        '
        'Mnu_RemoveMultipleSpaces
        '
        resources.ApplyResources(Me.Mnu_RemoveMultipleSpaces, "Mnu_RemoveMultipleSpaces")
        Me.Mnu_RemoveMultipleSpaces.Name = "Mnu_RemoveMultipleSpaces"
        Me.Mnu_RemoveMultipleSpaces.ShowImage = True
        '
        'Mnu_RemoveAllSpaces
        '
        resources.ApplyResources(Me.Mnu_RemoveAllSpaces, "Mnu_RemoveAllSpaces")
        Me.Mnu_RemoveAllSpaces.Name = "Mnu_RemoveAllSpaces"
        Me.Mnu_RemoveAllSpaces.ShowImage = True
        '
        'Mnu_RemoveLeadingSpaces
        '
        resources.ApplyResources(Me.Mnu_RemoveLeadingSpaces, "Mnu_RemoveLeadingSpaces")
        Me.Mnu_RemoveLeadingSpaces.Name = "Mnu_RemoveLeadingSpaces"
        Me.Mnu_RemoveLeadingSpaces.ShowImage = True
        '
        'Mnu_RemoveTrailigSpaces
        '
        resources.ApplyResources(Me.Mnu_RemoveTrailigSpaces, "Mnu_RemoveTrailigSpaces")
        Me.Mnu_RemoveTrailigSpaces.Name = "Mnu_RemoveTrailigSpaces"
        Me.Mnu_RemoveTrailigSpaces.ShowImage = True
        '
        'Mnu_LeadingTrailingSpaces
        '
        resources.ApplyResources(Me.Mnu_LeadingTrailingSpaces, "Mnu_LeadingTrailingSpaces")
        Me.Mnu_LeadingTrailingSpaces.Name = "Mnu_LeadingTrailingSpaces"
        Me.Mnu_LeadingTrailingSpaces.ShowImage = True
        '
        'Separator10
        '
        Me.Separator10.Name = "Separator10"
        '
        'Mnu_AdvancedCharacterRemoval
        '
        resources.ApplyResources(Me.Mnu_AdvancedCharacterRemoval, "Mnu_AdvancedCharacterRemoval")
        Me.Mnu_AdvancedCharacterRemoval.Name = "Mnu_AdvancedCharacterRemoval"
        Me.Mnu_AdvancedCharacterRemoval.ShowImage = True
        '
        'Mnu_RemoveLeadingCharacters
        '
        resources.ApplyResources(Me.Mnu_RemoveLeadingCharacters, "Mnu_RemoveLeadingCharacters")
        Me.Mnu_RemoveLeadingCharacters.Name = "Mnu_RemoveLeadingCharacters"
        Me.Mnu_RemoveLeadingCharacters.ShowImage = True
        '
        'Mnu_RemoveEndingCharacters
        '
        resources.ApplyResources(Me.Mnu_RemoveEndingCharacters, "Mnu_RemoveEndingCharacters")
        Me.Mnu_RemoveEndingCharacters.Name = "Mnu_RemoveEndingCharacters"
        Me.Mnu_RemoveEndingCharacters.ShowImage = True
        '
        'Mnu_RemoveAllFromXCharacters
        '
        resources.ApplyResources(Me.Mnu_RemoveAllFromXCharacters, "Mnu_RemoveAllFromXCharacters")
        Me.Mnu_RemoveAllFromXCharacters.Name = "Mnu_RemoveAllFromXCharacters"
        Me.Mnu_RemoveAllFromXCharacters.ShowImage = True
        '
        'Mnu_RemovePhantomLinks
        '
        Me.Mnu_RemovePhantomLinks.Image = Global.SolroTix.My.Resources.Resources.PhantomLinks
        resources.ApplyResources(Me.Mnu_RemovePhantomLinks, "Mnu_RemovePhantomLinks")
        Me.Mnu_RemovePhantomLinks.Name = "Mnu_RemovePhantomLinks"
        Me.Mnu_RemovePhantomLinks.ShowImage = True
        '
        'Separator2
        '
        Me.Separator2.Name = "Separator2"
        '
        'Mnu_DeleteObjectsImages
        '
        resources.ApplyResources(Me.Mnu_DeleteObjectsImages, "Mnu_DeleteObjectsImages")
        Me.Mnu_DeleteObjectsImages.Name = "Mnu_DeleteObjectsImages"
        Me.Mnu_DeleteObjectsImages.ShowImage = True
        '
        'Mnu_TopXRows
        '
        resources.ApplyResources(Me.Mnu_TopXRows, "Mnu_TopXRows")
        Me.Mnu_TopXRows.Name = "Mnu_TopXRows"
        Me.Mnu_TopXRows.ShowImage = True
        '
        'Mnu_Remove_Empty_Row
        '
        resources.ApplyResources(Me.Mnu_Remove_Empty_Row, "Mnu_Remove_Empty_Row")
        Me.Mnu_Remove_Empty_Row.Name = "Mnu_Remove_Empty_Row"
        Me.Mnu_Remove_Empty_Row.ShowImage = True
        '
        'Mnu_Remove_Empty_Column
        '
        resources.ApplyResources(Me.Mnu_Remove_Empty_Column, "Mnu_Remove_Empty_Column")
        Me.Mnu_Remove_Empty_Column.Name = "Mnu_Remove_Empty_Column"
        Me.Mnu_Remove_Empty_Column.ShowImage = True
        '
        'Mnu_RemoveAllBlankSheets
        '
        resources.ApplyResources(Me.Mnu_RemoveAllBlankSheets, "Mnu_RemoveAllBlankSheets")
        Me.Mnu_RemoveAllBlankSheets.Name = "Mnu_RemoveAllBlankSheets"
        Me.Mnu_RemoveAllBlankSheets.ShowImage = True
        '
        'Mnu_Transform
        '
        Me.Mnu_Transform.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_Transform.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Transform
        Me.Mnu_Transform.Items.Add(Me.Mnu_ExtractVisibleCells)
        Me.Mnu_Transform.Items.Add(Me.Mnu_FillFromAbove)
        Me.Mnu_Transform.Items.Add(Me.Mnu_FixDate)
        Me.Mnu_Transform.Items.Add(Me.Mnu_ReversePolarity)
        Me.Mnu_Transform.Items.Add(Me.Mnu_TrimAndClean)
        Me.Mnu_Transform.Items.Add(Me.Separator14)
        Me.Mnu_Transform.Items.Add(Me.Mnu_PurifyExcel)
        Me.Mnu_Transform.Items.Add(Me.Mnu_HarmoniseData)
        Me.Mnu_Transform.Items.Add(Me.Mnu_OptimiseSheet)
        Me.Mnu_Transform.Items.Add(Me.Mnu_ChangeDataType)
        resources.ApplyResources(Me.Mnu_Transform, "Mnu_Transform")
        Me.Mnu_Transform.Name = "Mnu_Transform"
        Me.Mnu_Transform.ShowImage = True
        '
        'Mnu_ExtractVisibleCells
        '
        resources.ApplyResources(Me.Mnu_ExtractVisibleCells, "Mnu_ExtractVisibleCells")
        Me.Mnu_ExtractVisibleCells.Name = "Mnu_ExtractVisibleCells"
        Me.Mnu_ExtractVisibleCells.ShowImage = True
        '
        'Mnu_FillFromAbove
        '
        Me.Mnu_FillFromAbove.Image = Global.SolroTix.My.Resources.Resources.table_multiple_icon
        resources.ApplyResources(Me.Mnu_FillFromAbove, "Mnu_FillFromAbove")
        Me.Mnu_FillFromAbove.Name = "Mnu_FillFromAbove"
        Me.Mnu_FillFromAbove.ShowImage = True
        '
        'Mnu_FixDate
        '
        resources.ApplyResources(Me.Mnu_FixDate, "Mnu_FixDate")
        Me.Mnu_FixDate.Name = "Mnu_FixDate"
        Me.Mnu_FixDate.ShowImage = True
        '
        'Mnu_ReversePolarity
        '
        resources.ApplyResources(Me.Mnu_ReversePolarity, "Mnu_ReversePolarity")
        Me.Mnu_ReversePolarity.Name = "Mnu_ReversePolarity"
        Me.Mnu_ReversePolarity.ShowImage = True
        '
        'Mnu_TrimAndClean
        '
        Me.Mnu_TrimAndClean.Image = Global.SolroTix.My.Resources.Resources.ClosingLedgerBalances
        resources.ApplyResources(Me.Mnu_TrimAndClean, "Mnu_TrimAndClean")
        Me.Mnu_TrimAndClean.Name = "Mnu_TrimAndClean"
        Me.Mnu_TrimAndClean.ShowImage = True
        '
        'Separator14
        '
        Me.Separator14.Name = "Separator14"
        '
        'Mnu_PurifyExcel
        '
        resources.ApplyResources(Me.Mnu_PurifyExcel, "Mnu_PurifyExcel")
        Me.Mnu_PurifyExcel.Name = "Mnu_PurifyExcel"
        Me.Mnu_PurifyExcel.ShowImage = True
        '
        'Mnu_HarmoniseData
        '
        Me.Mnu_HarmoniseData.Image = Global.SolroTix.My.Resources.Resources.addons32
        resources.ApplyResources(Me.Mnu_HarmoniseData, "Mnu_HarmoniseData")
        Me.Mnu_HarmoniseData.Name = "Mnu_HarmoniseData"
        Me.Mnu_HarmoniseData.ShowImage = True
        '
        'Mnu_OptimiseSheet
        '
        resources.ApplyResources(Me.Mnu_OptimiseSheet, "Mnu_OptimiseSheet")
        Me.Mnu_OptimiseSheet.Name = "Mnu_OptimiseSheet"
        Me.Mnu_OptimiseSheet.ShowImage = True
        '
        'Mnu_ChangeDataType
        '
        Me.Mnu_ChangeDataType.Image = Global.SolroTix.My.Resources.Resources.Type
        resources.ApplyResources(Me.Mnu_ChangeDataType, "Mnu_ChangeDataType")
        Me.Mnu_ChangeDataType.Name = "Mnu_ChangeDataType"
        Me.Mnu_ChangeDataType.ShowImage = True
        '
        'Mnu_ConvertCells
        '
        Me.Mnu_ConvertCells.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_ConvertCells.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Convert
        Me.Mnu_ConvertCells.Items.Add(Me.Mnu_FileFormat)
        Me.Mnu_ConvertCells.Items.Add(Me.Mnu_RngToPDF)
        Me.Mnu_ConvertCells.Items.Add(Me.Mnu_WorksheetToImage)
        Me.Mnu_ConvertCells.Items.Add(Me.Mnu_ReplaceBlankWithZero)
        Me.Mnu_ConvertCells.Items.Add(Me.Mnu_RngToImg)
        Me.Mnu_ConvertCells.Items.Add(Me.Mnu_NumerToWords)
        Me.Mnu_ConvertCells.Items.Add(Me.Mnu_RoundOff)
        Me.Mnu_ConvertCells.Items.Add(Me.Mnu_AddText)
        resources.ApplyResources(Me.Mnu_ConvertCells, "Mnu_ConvertCells")
        Me.Mnu_ConvertCells.Name = "Mnu_ConvertCells"
        Me.Mnu_ConvertCells.ShowImage = True
        '
        'Mnu_FileFormat
        '
        resources.ApplyResources(Me.Mnu_FileFormat, "Mnu_FileFormat")
        Me.Mnu_FileFormat.Name = "Mnu_FileFormat"
        Me.Mnu_FileFormat.ShowImage = True
        '
        'Mnu_RngToPDF
        '
        Me.Mnu_RngToPDF.Image = Global.SolroTix.My.Resources.Resources.PDF_icon1
        resources.ApplyResources(Me.Mnu_RngToPDF, "Mnu_RngToPDF")
        Me.Mnu_RngToPDF.Name = "Mnu_RngToPDF"
        Me.Mnu_RngToPDF.ShowImage = True
        '
        'Mnu_WorksheetToImage
        '
        Me.Mnu_WorksheetToImage.Image = Global.SolroTix.My.Resources.Resources.Range_Image
        resources.ApplyResources(Me.Mnu_WorksheetToImage, "Mnu_WorksheetToImage")
        Me.Mnu_WorksheetToImage.Name = "Mnu_WorksheetToImage"
        Me.Mnu_WorksheetToImage.ShowImage = True
        '
        'Mnu_ReplaceBlankWithZero
        '
        Me.Mnu_ReplaceBlankWithZero.Image = Global.SolroTix.My.Resources.Resources.Replace_Zero
        resources.ApplyResources(Me.Mnu_ReplaceBlankWithZero, "Mnu_ReplaceBlankWithZero")
        Me.Mnu_ReplaceBlankWithZero.Name = "Mnu_ReplaceBlankWithZero"
        Me.Mnu_ReplaceBlankWithZero.ShowImage = True
        '
        'Mnu_RngToImg
        '
        resources.ApplyResources(Me.Mnu_RngToImg, "Mnu_RngToImg")
        Me.Mnu_RngToImg.Name = "Mnu_RngToImg"
        Me.Mnu_RngToImg.ShowImage = True
        '
        'Mnu_NumerToWords
        '
        Me.Mnu_NumerToWords.Image = Global.SolroTix.My.Resources.Resources.NumberToWord
        resources.ApplyResources(Me.Mnu_NumerToWords, "Mnu_NumerToWords")
        Me.Mnu_NumerToWords.Name = "Mnu_NumerToWords"
        Me.Mnu_NumerToWords.ShowImage = True
        '
        'Mnu_RoundOff
        '
        Me.Mnu_RoundOff.Image = Global.SolroTix.My.Resources.Resources.RoundOff
        resources.ApplyResources(Me.Mnu_RoundOff, "Mnu_RoundOff")
        Me.Mnu_RoundOff.Name = "Mnu_RoundOff"
        Me.Mnu_RoundOff.ShowImage = True
        '
        'Mnu_AddText
        '
        Me.Mnu_AddText.Image = Global.SolroTix.My.Resources.Resources.AddText
        resources.ApplyResources(Me.Mnu_AddText, "Mnu_AddText")
        Me.Mnu_AddText.Name = "Mnu_AddText"
        Me.Mnu_AddText.ShowImage = True
        '
        'Mnu_Highlight
        '
        Me.Mnu_Highlight.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_Highlight.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Highlight
        Me.Mnu_Highlight.Items.Add(Me.Mnu_HighlightNegativeNos)
        Me.Mnu_Highlight.Items.Add(Me.Mnu_highlightSpecificValue)
        Me.Mnu_Highlight.Items.Add(Me.Mnu_HighlightAlternateRows)
        Me.Mnu_Highlight.Items.Add(Me.Mnu_HighlightMispelledWords)
        Me.Mnu_Highlight.Items.Add(Me.Mnu_HighlightErrors)
        Me.Mnu_Highlight.Items.Add(Me.Mnu_Inconsistent_Formulas)
        Me.Mnu_Highlight.Items.Add(Me.Mnu_Inconsistent_DateFormat)
        Me.Mnu_Highlight.Items.Add(Me.Mnu_Inconsistent_Data_Format)
        Me.Mnu_Highlight.Items.Add(Me.Mnu_HighlightCommentCells)
        Me.Mnu_Highlight.Items.Add(Me.Mnu_HighlightBlankwithInvisibleSpace)
        resources.ApplyResources(Me.Mnu_Highlight, "Mnu_Highlight")
        Me.Mnu_Highlight.Name = "Mnu_Highlight"
        Me.Mnu_Highlight.ShowImage = True
        '
        'Mnu_HighlightNegativeNos
        '
        Me.Mnu_HighlightNegativeNos.Image = Global.SolroTix.My.Resources.Resources.Negatine_Unique_No
        resources.ApplyResources(Me.Mnu_HighlightNegativeNos, "Mnu_HighlightNegativeNos")
        Me.Mnu_HighlightNegativeNos.Name = "Mnu_HighlightNegativeNos"
        Me.Mnu_HighlightNegativeNos.ShowImage = True
        '
        'Mnu_highlightSpecificValue
        '
        Me.Mnu_highlightSpecificValue.Image = Global.SolroTix.My.Resources.Resources.Specific_Value
        resources.ApplyResources(Me.Mnu_highlightSpecificValue, "Mnu_highlightSpecificValue")
        Me.Mnu_highlightSpecificValue.Name = "Mnu_highlightSpecificValue"
        Me.Mnu_highlightSpecificValue.ShowImage = True
        '
        'Mnu_HighlightAlternateRows
        '
        Me.Mnu_HighlightAlternateRows.Image = Global.SolroTix.My.Resources.Resources.AlternativeRows
        resources.ApplyResources(Me.Mnu_HighlightAlternateRows, "Mnu_HighlightAlternateRows")
        Me.Mnu_HighlightAlternateRows.Name = "Mnu_HighlightAlternateRows"
        Me.Mnu_HighlightAlternateRows.ShowImage = True
        '
        'Mnu_HighlightMispelledWords
        '
        Me.Mnu_HighlightMispelledWords.Image = Global.SolroTix.My.Resources.Resources.MispelledValue
        resources.ApplyResources(Me.Mnu_HighlightMispelledWords, "Mnu_HighlightMispelledWords")
        Me.Mnu_HighlightMispelledWords.Name = "Mnu_HighlightMispelledWords"
        Me.Mnu_HighlightMispelledWords.ShowImage = True
        '
        'Mnu_HighlightErrors
        '
        Me.Mnu_HighlightErrors.Image = Global.SolroTix.My.Resources.Resources.Function_Error
        resources.ApplyResources(Me.Mnu_HighlightErrors, "Mnu_HighlightErrors")
        Me.Mnu_HighlightErrors.Name = "Mnu_HighlightErrors"
        Me.Mnu_HighlightErrors.ShowImage = True
        '
        'Mnu_Inconsistent_Formulas
        '
        Me.Mnu_Inconsistent_Formulas.Image = Global.SolroTix.My.Resources.Resources.eCAAT_FormulaToValue
        resources.ApplyResources(Me.Mnu_Inconsistent_Formulas, "Mnu_Inconsistent_Formulas")
        Me.Mnu_Inconsistent_Formulas.Name = "Mnu_Inconsistent_Formulas"
        Me.Mnu_Inconsistent_Formulas.ShowImage = True
        '
        'Mnu_Inconsistent_DateFormat
        '
        Me.Mnu_Inconsistent_DateFormat.Image = Global.SolroTix.My.Resources.Resources._Date
        resources.ApplyResources(Me.Mnu_Inconsistent_DateFormat, "Mnu_Inconsistent_DateFormat")
        Me.Mnu_Inconsistent_DateFormat.Name = "Mnu_Inconsistent_DateFormat"
        Me.Mnu_Inconsistent_DateFormat.ShowImage = True
        '
        'Mnu_Inconsistent_Data_Format
        '
        Me.Mnu_Inconsistent_Data_Format.Image = Global.SolroTix.My.Resources.Resources.Inconsistent_Data_Format
        resources.ApplyResources(Me.Mnu_Inconsistent_Data_Format, "Mnu_Inconsistent_Data_Format")
        Me.Mnu_Inconsistent_Data_Format.Name = "Mnu_Inconsistent_Data_Format"
        Me.Mnu_Inconsistent_Data_Format.ShowImage = True
        '
        'Mnu_HighlightCommentCells
        '
        Me.Mnu_HighlightCommentCells.Image = Global.SolroTix.My.Resources.Resources.Comments
        resources.ApplyResources(Me.Mnu_HighlightCommentCells, "Mnu_HighlightCommentCells")
        Me.Mnu_HighlightCommentCells.Name = "Mnu_HighlightCommentCells"
        Me.Mnu_HighlightCommentCells.ShowImage = True
        '
        'Mnu_HighlightBlankwithInvisibleSpace
        '
        Me.Mnu_HighlightBlankwithInvisibleSpace.Image = Global.SolroTix.My.Resources.Resources.InvisibleSpace
        resources.ApplyResources(Me.Mnu_HighlightBlankwithInvisibleSpace, "Mnu_HighlightBlankwithInvisibleSpace")
        Me.Mnu_HighlightBlankwithInvisibleSpace.Name = "Mnu_HighlightBlankwithInvisibleSpace"
        Me.Mnu_HighlightBlankwithInvisibleSpace.ShowImage = True
        '
        'Group_Profile
        '
        Me.Group_Profile.Items.Add(Me.Mnu_Data)
        Me.Group_Profile.Items.Add(Me.Mnu_FuzzyMatch)
        Me.Group_Profile.Items.Add(Me.Mnu_SplitSheet)
        Me.Group_Profile.Items.Add(Me.Mnu_ProfileDetails)
        resources.ApplyResources(Me.Group_Profile, "Group_Profile")
        Me.Group_Profile.Name = "Group_Profile"
        '
        'Mnu_Data
        '
        Me.Mnu_Data.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_Data.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Data
        Me.Mnu_Data.Items.Add(Me.Mnu_StratifyGallery)
        Me.Mnu_Data.Items.Add(Me.Mnu_Summarize)
        Me.Mnu_Data.Items.Add(Me.Mnu_Analysis_Totals)
        Me.Mnu_Data.Items.Add(Me.Mnu_Data_Classification)
        Me.Mnu_Data.Items.Add(Me.Mnu_Classify)
        Me.Mnu_Data.Items.Add(Me.Mnu_ClassifyNew)
        Me.Mnu_Data.Items.Add(Me.Mnu_Add_Remarks)
        Me.Mnu_Data.Items.Add(Me.Mnu_Aging)
        Me.Mnu_Data.Items.Add(Me.Mnu_TopToLastXRecords)
        resources.ApplyResources(Me.Mnu_Data, "Mnu_Data")
        Me.Mnu_Data.Name = "Mnu_Data"
        Me.Mnu_Data.ShowImage = True
        '
        'Mnu_StratifyGallery
        '
        resources.ApplyResources(Me.Mnu_StratifyGallery, "Mnu_StratifyGallery")
        Me.Mnu_StratifyGallery.Items.Add(Me.Mnu_SatNumericB)
        Me.Mnu_StratifyGallery.Items.Add(Me.Mnu_SatDateB)
        Me.Mnu_StratifyGallery.Items.Add(Me.Mnu_SatCharacterB)
        Me.Mnu_StratifyGallery.Items.Add(Me.Mnu_SatKeyfield)
        Me.Mnu_StratifyGallery.Items.Add(Me.Mnu_Aging_TwoFld)
        Me.Mnu_StratifyGallery.Name = "Mnu_StratifyGallery"
        Me.Mnu_StratifyGallery.ShowImage = True
        '
        'Mnu_SatNumericB
        '
        resources.ApplyResources(Me.Mnu_SatNumericB, "Mnu_SatNumericB")
        Me.Mnu_SatNumericB.Name = "Mnu_SatNumericB"
        Me.Mnu_SatNumericB.ShowImage = True
        '
        'Mnu_SatDateB
        '
        resources.ApplyResources(Me.Mnu_SatDateB, "Mnu_SatDateB")
        Me.Mnu_SatDateB.Name = "Mnu_SatDateB"
        Me.Mnu_SatDateB.ShowImage = True
        '
        'Mnu_SatCharacterB
        '
        resources.ApplyResources(Me.Mnu_SatCharacterB, "Mnu_SatCharacterB")
        Me.Mnu_SatCharacterB.Name = "Mnu_SatCharacterB"
        Me.Mnu_SatCharacterB.ShowImage = True
        '
        'Mnu_SatKeyfield
        '
        resources.ApplyResources(Me.Mnu_SatKeyfield, "Mnu_SatKeyfield")
        Me.Mnu_SatKeyfield.Name = "Mnu_SatKeyfield"
        Me.Mnu_SatKeyfield.ShowImage = True
        '
        'Mnu_Aging_TwoFld
        '
        Me.Mnu_Aging_TwoFld.Image = Global.SolroTix.My.Resources.Resources.Ageing
        resources.ApplyResources(Me.Mnu_Aging_TwoFld, "Mnu_Aging_TwoFld")
        Me.Mnu_Aging_TwoFld.Name = "Mnu_Aging_TwoFld"
        Me.Mnu_Aging_TwoFld.ShowImage = True
        '
        'Mnu_Summarize
        '
        resources.ApplyResources(Me.Mnu_Summarize, "Mnu_Summarize")
        Me.Mnu_Summarize.Items.Add(Me.Mnu_QuickSummarise)
        Me.Mnu_Summarize.Items.Add(Me.Mnu_KeyFiledSummarise)
        Me.Mnu_Summarize.Name = "Mnu_Summarize"
        Me.Mnu_Summarize.ShowImage = True
        '
        'Mnu_QuickSummarise
        '
        resources.ApplyResources(Me.Mnu_QuickSummarise, "Mnu_QuickSummarise")
        Me.Mnu_QuickSummarise.Name = "Mnu_QuickSummarise"
        Me.Mnu_QuickSummarise.ShowImage = True
        '
        'Mnu_KeyFiledSummarise
        '
        resources.ApplyResources(Me.Mnu_KeyFiledSummarise, "Mnu_KeyFiledSummarise")
        Me.Mnu_KeyFiledSummarise.Name = "Mnu_KeyFiledSummarise"
        Me.Mnu_KeyFiledSummarise.ShowImage = True
        '
        'Mnu_Analysis_Totals
        '
        resources.ApplyResources(Me.Mnu_Analysis_Totals, "Mnu_Analysis_Totals")
        Me.Mnu_Analysis_Totals.Items.Add(Me.Mnu_Count)
        Me.Mnu_Analysis_Totals.Items.Add(Me.Mnu_Sum)
        Me.Mnu_Analysis_Totals.Items.Add(Me.Separator5)
        Me.Mnu_Analysis_Totals.Items.Add(Me.Mnu_CumulativeTotal)
        Me.Mnu_Analysis_Totals.Name = "Mnu_Analysis_Totals"
        Me.Mnu_Analysis_Totals.ShowImage = True
        '
        'Mnu_Count
        '
        resources.ApplyResources(Me.Mnu_Count, "Mnu_Count")
        Me.Mnu_Count.Name = "Mnu_Count"
        Me.Mnu_Count.ShowImage = True
        '
        'Mnu_Sum
        '
        resources.ApplyResources(Me.Mnu_Sum, "Mnu_Sum")
        Me.Mnu_Sum.Name = "Mnu_Sum"
        Me.Mnu_Sum.ShowImage = True
        '
        'Separator5
        '
        Me.Separator5.Name = "Separator5"
        '
        'Mnu_CumulativeTotal
        '
        resources.ApplyResources(Me.Mnu_CumulativeTotal, "Mnu_CumulativeTotal")
        Me.Mnu_CumulativeTotal.Name = "Mnu_CumulativeTotal"
        Me.Mnu_CumulativeTotal.ShowImage = True
        '
        'Mnu_Data_Classification
        '
        Me.Mnu_Data_Classification.Image = Global.SolroTix.My.Resources.Resources.Classify
        Me.Mnu_Data_Classification.Items.Add(Me.Mnu_Data_Quadrants)
        Me.Mnu_Data_Classification.Items.Add(Me.Mnu_Percentile)
        Me.Mnu_Data_Classification.Items.Add(Me.Mnu_Data_Cluster)
        Me.Mnu_Data_Classification.Items.Add(Me.Mnu_Pattern)
        resources.ApplyResources(Me.Mnu_Data_Classification, "Mnu_Data_Classification")
        Me.Mnu_Data_Classification.Name = "Mnu_Data_Classification"
        Me.Mnu_Data_Classification.ShowImage = True
        '
        'Mnu_Data_Quadrants
        '
        Me.Mnu_Data_Quadrants.Image = Global.SolroTix.My.Resources.Resources.PatternAnalysis
        resources.ApplyResources(Me.Mnu_Data_Quadrants, "Mnu_Data_Quadrants")
        Me.Mnu_Data_Quadrants.Name = "Mnu_Data_Quadrants"
        Me.Mnu_Data_Quadrants.ShowImage = True
        '
        'Mnu_Percentile
        '
        Me.Mnu_Percentile.Image = Global.SolroTix.My.Resources.Resources.Percentile_Analysis
        resources.ApplyResources(Me.Mnu_Percentile, "Mnu_Percentile")
        Me.Mnu_Percentile.Name = "Mnu_Percentile"
        Me.Mnu_Percentile.ShowImage = True
        '
        'Mnu_Data_Cluster
        '
        Me.Mnu_Data_Cluster.Image = Global.SolroTix.My.Resources.Resources.Cluster_Analysis
        resources.ApplyResources(Me.Mnu_Data_Cluster, "Mnu_Data_Cluster")
        Me.Mnu_Data_Cluster.Name = "Mnu_Data_Cluster"
        Me.Mnu_Data_Cluster.ShowImage = True
        '
        'Mnu_Pattern
        '
        Me.Mnu_Pattern.Image = Global.SolroTix.My.Resources.Resources.Pattern_Analysis
        resources.ApplyResources(Me.Mnu_Pattern, "Mnu_Pattern")
        Me.Mnu_Pattern.Name = "Mnu_Pattern"
        Me.Mnu_Pattern.ShowImage = True
        '
        'Mnu_Classify
        '
        resources.ApplyResources(Me.Mnu_Classify, "Mnu_Classify")
        Me.Mnu_Classify.Name = "Mnu_Classify"
        Me.Mnu_Classify.ShowImage = True
        '
        'Mnu_ClassifyNew
        '
        Me.Mnu_ClassifyNew.Image = Global.SolroTix.My.Resources.Resources.Classify
        resources.ApplyResources(Me.Mnu_ClassifyNew, "Mnu_ClassifyNew")
        Me.Mnu_ClassifyNew.Name = "Mnu_ClassifyNew"
        Me.Mnu_ClassifyNew.ShowImage = True
        '
        'Mnu_Add_Remarks
        '
        Me.Mnu_Add_Remarks.Image = Global.SolroTix.My.Resources.Resources.eCAAT_RemoveCharacters
        resources.ApplyResources(Me.Mnu_Add_Remarks, "Mnu_Add_Remarks")
        Me.Mnu_Add_Remarks.Name = "Mnu_Add_Remarks"
        Me.Mnu_Add_Remarks.ShowImage = True
        '
        'Mnu_Aging
        '
        resources.ApplyResources(Me.Mnu_Aging, "Mnu_Aging")
        Me.Mnu_Aging.Name = "Mnu_Aging"
        Me.Mnu_Aging.ShowImage = True
        '
        'Mnu_TopToLastXRecords
        '
        resources.ApplyResources(Me.Mnu_TopToLastXRecords, "Mnu_TopToLastXRecords")
        Me.Mnu_TopToLastXRecords.Name = "Mnu_TopToLastXRecords"
        Me.Mnu_TopToLastXRecords.ShowImage = True
        '
        'Mnu_FuzzyMatch
        '
        Me.Mnu_FuzzyMatch.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_FuzzyMatch.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_FuzzyMatch
        Me.Mnu_FuzzyMatch.Items.Add(Me.Mnu_Arrange)
        Me.Mnu_FuzzyMatch.Items.Add(Me.Mnu_Near)
        Me.Mnu_FuzzyMatch.Items.Add(Me.Mnu_Normalize)
        Me.Mnu_FuzzyMatch.Items.Add(Me.Mnu_Similar)
        Me.Mnu_FuzzyMatch.Items.Add(Me.Mnu_Soundex_SoundsLike)
        resources.ApplyResources(Me.Mnu_FuzzyMatch, "Mnu_FuzzyMatch")
        Me.Mnu_FuzzyMatch.Name = "Mnu_FuzzyMatch"
        Me.Mnu_FuzzyMatch.ShowImage = True
        '
        'Mnu_Arrange
        '
        resources.ApplyResources(Me.Mnu_Arrange, "Mnu_Arrange")
        Me.Mnu_Arrange.Name = "Mnu_Arrange"
        Me.Mnu_Arrange.ShowImage = True
        '
        'Mnu_Near
        '
        resources.ApplyResources(Me.Mnu_Near, "Mnu_Near")
        Me.Mnu_Near.Name = "Mnu_Near"
        Me.Mnu_Near.ShowImage = True
        '
        'Mnu_Normalize
        '
        resources.ApplyResources(Me.Mnu_Normalize, "Mnu_Normalize")
        Me.Mnu_Normalize.Name = "Mnu_Normalize"
        Me.Mnu_Normalize.ShowImage = True
        '
        'Mnu_Similar
        '
        resources.ApplyResources(Me.Mnu_Similar, "Mnu_Similar")
        Me.Mnu_Similar.Name = "Mnu_Similar"
        Me.Mnu_Similar.ShowImage = True
        '
        'Mnu_Soundex_SoundsLike
        '
        resources.ApplyResources(Me.Mnu_Soundex_SoundsLike, "Mnu_Soundex_SoundsLike")
        Me.Mnu_Soundex_SoundsLike.Name = "Mnu_Soundex_SoundsLike"
        Me.Mnu_Soundex_SoundsLike.ShowImage = True
        '
        'Mnu_SplitSheet
        '
        Me.Mnu_SplitSheet.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_SplitSheet.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_SplitSheet
        Me.Mnu_SplitSheet.Items.Add(Me.Mnu_SplitSheetByGroup)
        Me.Mnu_SplitSheet.Items.Add(Me.Mnu_SplitSheetByDate)
        Me.Mnu_SplitSheet.Items.Add(Me.Separator8)
        Me.Mnu_SplitSheet.Items.Add(Me.Mnu_SplitSegment)
        Me.Mnu_SplitSheet.Items.Add(Me.Mnu_SplitByValues)
        Me.Mnu_SplitSheet.Items.Add(Me.Mnu_SplitSheet_Delimiter)
        Me.Mnu_SplitSheet.Items.Add(Me.Mnu_By_DateTime)
        Me.Mnu_SplitSheet.Items.Add(Me.Mnu_SplitSheet_ByColumns)
        resources.ApplyResources(Me.Mnu_SplitSheet, "Mnu_SplitSheet")
        Me.Mnu_SplitSheet.Name = "Mnu_SplitSheet"
        Me.Mnu_SplitSheet.ShowImage = True
        '
        'Mnu_SplitSheetByGroup
        '
        resources.ApplyResources(Me.Mnu_SplitSheetByGroup, "Mnu_SplitSheetByGroup")
        Me.Mnu_SplitSheetByGroup.Name = "Mnu_SplitSheetByGroup"
        Me.Mnu_SplitSheetByGroup.ShowImage = True
        '
        'Mnu_SplitSheetByDate
        '
        resources.ApplyResources(Me.Mnu_SplitSheetByDate, "Mnu_SplitSheetByDate")
        Me.Mnu_SplitSheetByDate.Name = "Mnu_SplitSheetByDate"
        Me.Mnu_SplitSheetByDate.ShowImage = True
        '
        'Separator8
        '
        Me.Separator8.Name = "Separator8"
        '
        'Mnu_SplitSegment
        '
        resources.ApplyResources(Me.Mnu_SplitSegment, "Mnu_SplitSegment")
        Me.Mnu_SplitSegment.Name = "Mnu_SplitSegment"
        Me.Mnu_SplitSegment.ShowImage = True
        '
        'Mnu_SplitByValues
        '
        resources.ApplyResources(Me.Mnu_SplitByValues, "Mnu_SplitByValues")
        Me.Mnu_SplitByValues.Name = "Mnu_SplitByValues"
        Me.Mnu_SplitByValues.ShowImage = True
        '
        'Mnu_SplitSheet_Delimiter
        '
        Me.Mnu_SplitSheet_Delimiter.Image = Global.SolroTix.My.Resources.Resources.delimiter_icon
        resources.ApplyResources(Me.Mnu_SplitSheet_Delimiter, "Mnu_SplitSheet_Delimiter")
        Me.Mnu_SplitSheet_Delimiter.Name = "Mnu_SplitSheet_Delimiter"
        Me.Mnu_SplitSheet_Delimiter.ShowImage = True
        '
        'Mnu_By_DateTime
        '
        Me.Mnu_By_DateTime.Image = Global.SolroTix.My.Resources.Resources.Date_Time
        resources.ApplyResources(Me.Mnu_By_DateTime, "Mnu_By_DateTime")
        Me.Mnu_By_DateTime.Name = "Mnu_By_DateTime"
        Me.Mnu_By_DateTime.ShowImage = True
        '
        'Mnu_SplitSheet_ByColumns
        '
        Me.Mnu_SplitSheet_ByColumns.Image = Global.SolroTix.My.Resources.Resources.column_icon
        resources.ApplyResources(Me.Mnu_SplitSheet_ByColumns, "Mnu_SplitSheet_ByColumns")
        Me.Mnu_SplitSheet_ByColumns.Name = "Mnu_SplitSheet_ByColumns"
        Me.Mnu_SplitSheet_ByColumns.ShowImage = True
        '
        'Mnu_ProfileDetails
        '
        Me.Mnu_ProfileDetails.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_ProfileDetails.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Details
        Me.Mnu_ProfileDetails.Items.Add(Me.Mnu_Statistics)
        Me.Mnu_ProfileDetails.Items.Add(Me.Mnu_Column_Properties)
        Me.Mnu_ProfileDetails.Items.Add(Me.Mnu_SplitColumn)
        Me.Mnu_ProfileDetails.Items.Add(Me.Mnu_CombineColumn)
        Me.Mnu_ProfileDetails.Items.Add(Me.Mnu_AddAuto_No)
        Me.Mnu_ProfileDetails.Items.Add(Me.Mnu_Extract_EmailID)
        resources.ApplyResources(Me.Mnu_ProfileDetails, "Mnu_ProfileDetails")
        Me.Mnu_ProfileDetails.Name = "Mnu_ProfileDetails"
        Me.Mnu_ProfileDetails.ShowImage = True
        '
        'Mnu_Statistics
        '
        resources.ApplyResources(Me.Mnu_Statistics, "Mnu_Statistics")
        Me.Mnu_Statistics.Name = "Mnu_Statistics"
        Me.Mnu_Statistics.ShowImage = True
        '
        'Mnu_Column_Properties
        '
        resources.ApplyResources(Me.Mnu_Column_Properties, "Mnu_Column_Properties")
        Me.Mnu_Column_Properties.Name = "Mnu_Column_Properties"
        Me.Mnu_Column_Properties.ShowImage = True
        '
        'Mnu_SplitColumn
        '
        resources.ApplyResources(Me.Mnu_SplitColumn, "Mnu_SplitColumn")
        Me.Mnu_SplitColumn.Name = "Mnu_SplitColumn"
        Me.Mnu_SplitColumn.ShowImage = True
        '
        'Mnu_CombineColumn
        '
        resources.ApplyResources(Me.Mnu_CombineColumn, "Mnu_CombineColumn")
        Me.Mnu_CombineColumn.Name = "Mnu_CombineColumn"
        Me.Mnu_CombineColumn.ShowImage = True
        '
        'Mnu_AddAuto_No
        '
        Me.Mnu_AddAuto_No.Image = Global.SolroTix.My.Resources.Resources.eCAAT_NumberAnalysis
        resources.ApplyResources(Me.Mnu_AddAuto_No, "Mnu_AddAuto_No")
        Me.Mnu_AddAuto_No.Name = "Mnu_AddAuto_No"
        Me.Mnu_AddAuto_No.ShowImage = True
        '
        'Mnu_Extract_EmailID
        '
        Me.Mnu_Extract_EmailID.Image = Global.SolroTix.My.Resources.Resources.Email_Id
        resources.ApplyResources(Me.Mnu_Extract_EmailID, "Mnu_Extract_EmailID")
        Me.Mnu_Extract_EmailID.Name = "Mnu_Extract_EmailID"
        Me.Mnu_Extract_EmailID.ShowImage = True
        '
        'Group_Analyse
        '
        Me.Group_Analyse.Items.Add(Me.Mnu_Identify)
        Me.Group_Analyse.Items.Add(Me.Mnu_AnalyseChanges)
        Me.Group_Analyse.Items.Add(Me.Mnu_AnalyseOutliers)
        Me.Group_Analyse.Items.Add(Me.Mnu_Advance_Statistics)
        resources.ApplyResources(Me.Group_Analyse, "Group_Analyse")
        Me.Group_Analyse.Name = "Group_Analyse"
        '
        'Mnu_Identify
        '
        Me.Mnu_Identify.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_Identify.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Identify
        Me.Mnu_Identify.Items.Add(Me.Mnu_DuplicatesGallery)
        Me.Mnu_Identify.Items.Add(Me.Mnu_GapsGallery)
        Me.Mnu_Identify.Items.Add(Me.Mnu_IdentifyFormat)
        Me.Mnu_Identify.Items.Add(Me.Mnu_MandatoryData)
        Me.Mnu_Identify.Items.Add(Me.Mnu_IdentifySpecificChar)
        resources.ApplyResources(Me.Mnu_Identify, "Mnu_Identify")
        Me.Mnu_Identify.Name = "Mnu_Identify"
        Me.Mnu_Identify.ShowImage = True
        '
        'Mnu_DuplicatesGallery
        '
        resources.ApplyResources(Me.Mnu_DuplicatesGallery, "Mnu_DuplicatesGallery")
        Me.Mnu_DuplicatesGallery.Items.Add(Me.Mnu_DuplicateIdentify)
        Me.Mnu_DuplicatesGallery.Items.Add(Me.Mnu_DuplicateUnique)
        Me.Mnu_DuplicatesGallery.Items.Add(Me.Mnu_DuplicateRemove)
        Me.Mnu_DuplicatesGallery.Items.Add(Me.Mnu_SameSameSimilarity)
        Me.Mnu_DuplicatesGallery.Items.Add(Me.Mnu_DuplicatesInSameRow)
        Me.Mnu_DuplicatesGallery.Name = "Mnu_DuplicatesGallery"
        Me.Mnu_DuplicatesGallery.ShowImage = True
        '
        'Mnu_DuplicateIdentify
        '
        resources.ApplyResources(Me.Mnu_DuplicateIdentify, "Mnu_DuplicateIdentify")
        Me.Mnu_DuplicateIdentify.Name = "Mnu_DuplicateIdentify"
        Me.Mnu_DuplicateIdentify.ShowImage = True
        '
        'Mnu_DuplicateUnique
        '
        resources.ApplyResources(Me.Mnu_DuplicateUnique, "Mnu_DuplicateUnique")
        Me.Mnu_DuplicateUnique.Name = "Mnu_DuplicateUnique"
        Me.Mnu_DuplicateUnique.ShowImage = True
        '
        'Mnu_DuplicateRemove
        '
        resources.ApplyResources(Me.Mnu_DuplicateRemove, "Mnu_DuplicateRemove")
        Me.Mnu_DuplicateRemove.Name = "Mnu_DuplicateRemove"
        Me.Mnu_DuplicateRemove.ShowImage = True
        '
        'Mnu_SameSameSimilarity
        '
        resources.ApplyResources(Me.Mnu_SameSameSimilarity, "Mnu_SameSameSimilarity")
        Me.Mnu_SameSameSimilarity.Name = "Mnu_SameSameSimilarity"
        Me.Mnu_SameSameSimilarity.ShowImage = True
        '
        'Mnu_DuplicatesInSameRow
        '
        resources.ApplyResources(Me.Mnu_DuplicatesInSameRow, "Mnu_DuplicatesInSameRow")
        Me.Mnu_DuplicatesInSameRow.Name = "Mnu_DuplicatesInSameRow"
        Me.Mnu_DuplicatesInSameRow.ShowImage = True
        '
        'Mnu_GapsGallery
        '
        resources.ApplyResources(Me.Mnu_GapsGallery, "Mnu_GapsGallery")
        Me.Mnu_GapsGallery.Items.Add(Me.Mnu_GapsNumericB)
        Me.Mnu_GapsGallery.Items.Add(Me.Mnu_GapsDateB)
        Me.Mnu_GapsGallery.Items.Add(Me.Mnu_GapsCharacterB)
        Me.Mnu_GapsGallery.Name = "Mnu_GapsGallery"
        Me.Mnu_GapsGallery.ShowImage = True
        '
        'Mnu_GapsNumericB
        '
        resources.ApplyResources(Me.Mnu_GapsNumericB, "Mnu_GapsNumericB")
        Me.Mnu_GapsNumericB.Name = "Mnu_GapsNumericB"
        Me.Mnu_GapsNumericB.ShowImage = True
        '
        'Mnu_GapsDateB
        '
        resources.ApplyResources(Me.Mnu_GapsDateB, "Mnu_GapsDateB")
        Me.Mnu_GapsDateB.Name = "Mnu_GapsDateB"
        Me.Mnu_GapsDateB.ShowImage = True
        '
        'Mnu_GapsCharacterB
        '
        resources.ApplyResources(Me.Mnu_GapsCharacterB, "Mnu_GapsCharacterB")
        Me.Mnu_GapsCharacterB.Name = "Mnu_GapsCharacterB"
        Me.Mnu_GapsCharacterB.ShowImage = True
        '
        'Mnu_IdentifyFormat
        '
        resources.ApplyResources(Me.Mnu_IdentifyFormat, "Mnu_IdentifyFormat")
        Me.Mnu_IdentifyFormat.Name = "Mnu_IdentifyFormat"
        Me.Mnu_IdentifyFormat.ShowImage = True
        '
        'Mnu_MandatoryData
        '
        Me.Mnu_MandatoryData.Image = Global.SolroTix.My.Resources.Resources.Mandatory
        resources.ApplyResources(Me.Mnu_MandatoryData, "Mnu_MandatoryData")
        Me.Mnu_MandatoryData.Name = "Mnu_MandatoryData"
        Me.Mnu_MandatoryData.ShowImage = True
        '
        'Mnu_IdentifySpecificChar
        '
        Me.Mnu_IdentifySpecificChar.Image = Global.SolroTix.My.Resources.Resources.eCAAT_CharacterFormatting
        resources.ApplyResources(Me.Mnu_IdentifySpecificChar, "Mnu_IdentifySpecificChar")
        Me.Mnu_IdentifySpecificChar.Name = "Mnu_IdentifySpecificChar"
        Me.Mnu_IdentifySpecificChar.ShowImage = True
        '
        'Mnu_AnalyseChanges
        '
        Me.Mnu_AnalyseChanges.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_AnalyseChanges.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Changes
        Me.Mnu_AnalyseChanges.Items.Add(Me.Mnu_DateDiffB)
        Me.Mnu_AnalyseChanges.Items.Add(Me.Mnu_SequenceB)
        Me.Mnu_AnalyseChanges.Items.Add(Me.Mnu_IdentifyChanges)
        resources.ApplyResources(Me.Mnu_AnalyseChanges, "Mnu_AnalyseChanges")
        Me.Mnu_AnalyseChanges.Name = "Mnu_AnalyseChanges"
        Me.Mnu_AnalyseChanges.ShowImage = True
        '
        'Mnu_DateDiffB
        '
        resources.ApplyResources(Me.Mnu_DateDiffB, "Mnu_DateDiffB")
        Me.Mnu_DateDiffB.Name = "Mnu_DateDiffB"
        Me.Mnu_DateDiffB.ShowImage = True
        '
        'Mnu_SequenceB
        '
        resources.ApplyResources(Me.Mnu_SequenceB, "Mnu_SequenceB")
        Me.Mnu_SequenceB.Name = "Mnu_SequenceB"
        Me.Mnu_SequenceB.ShowImage = True
        '
        'Mnu_IdentifyChanges
        '
        resources.ApplyResources(Me.Mnu_IdentifyChanges, "Mnu_IdentifyChanges")
        Me.Mnu_IdentifyChanges.Name = "Mnu_IdentifyChanges"
        Me.Mnu_IdentifyChanges.ShowImage = True
        '
        'Mnu_AnalyseOutliers
        '
        Me.Mnu_AnalyseOutliers.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_AnalyseOutliers.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Outliers
        Me.Mnu_AnalyseOutliers.Items.Add(Me.Mnu_OutMask)
        Me.Mnu_AnalyseOutliers.Items.Add(Me.Mnu_OutofBounds)
        Me.Mnu_AnalyseOutliers.Items.Add(Me.Mnu_Outliers)
        resources.ApplyResources(Me.Mnu_AnalyseOutliers, "Mnu_AnalyseOutliers")
        Me.Mnu_AnalyseOutliers.Name = "Mnu_AnalyseOutliers"
        Me.Mnu_AnalyseOutliers.ShowImage = True
        '
        'Mnu_OutMask
        '
        resources.ApplyResources(Me.Mnu_OutMask, "Mnu_OutMask")
        Me.Mnu_OutMask.Name = "Mnu_OutMask"
        Me.Mnu_OutMask.ShowImage = True
        '
        'Mnu_OutofBounds
        '
        resources.ApplyResources(Me.Mnu_OutofBounds, "Mnu_OutofBounds")
        Me.Mnu_OutofBounds.Name = "Mnu_OutofBounds"
        Me.Mnu_OutofBounds.ShowImage = True
        '
        'Mnu_Outliers
        '
        resources.ApplyResources(Me.Mnu_Outliers, "Mnu_Outliers")
        Me.Mnu_Outliers.Name = "Mnu_Outliers"
        Me.Mnu_Outliers.ShowImage = True
        '
        'Mnu_Advance_Statistics
        '
        Me.Mnu_Advance_Statistics.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_Advance_Statistics.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Statistics
        Me.Mnu_Advance_Statistics.Items.Add(Me.Mnu_BenfordsLaw)
        Me.Mnu_Advance_Statistics.Items.Add(Me.Mnu_TrendAnalysis)
        Me.Mnu_Advance_Statistics.Items.Add(Me.Mnu_TimeSeries)
        Me.Mnu_Advance_Statistics.Items.Add(Me.Mnu_Correlation)
        resources.ApplyResources(Me.Mnu_Advance_Statistics, "Mnu_Advance_Statistics")
        Me.Mnu_Advance_Statistics.Name = "Mnu_Advance_Statistics"
        Me.Mnu_Advance_Statistics.ShowImage = True
        '
        'Mnu_BenfordsLaw
        '
        resources.ApplyResources(Me.Mnu_BenfordsLaw, "Mnu_BenfordsLaw")
        Me.Mnu_BenfordsLaw.Name = "Mnu_BenfordsLaw"
        Me.Mnu_BenfordsLaw.ShowImage = True
        '
        'Mnu_TrendAnalysis
        '
        resources.ApplyResources(Me.Mnu_TrendAnalysis, "Mnu_TrendAnalysis")
        Me.Mnu_TrendAnalysis.Name = "Mnu_TrendAnalysis"
        Me.Mnu_TrendAnalysis.ShowImage = True
        '
        'Mnu_TimeSeries
        '
        resources.ApplyResources(Me.Mnu_TimeSeries, "Mnu_TimeSeries")
        Me.Mnu_TimeSeries.Name = "Mnu_TimeSeries"
        Me.Mnu_TimeSeries.ShowImage = True
        '
        'Mnu_Correlation
        '
        resources.ApplyResources(Me.Mnu_Correlation, "Mnu_Correlation")
        Me.Mnu_Correlation.Name = "Mnu_Correlation"
        Me.Mnu_Correlation.ShowImage = True
        '
        'Group_Sampling
        '
        Me.Group_Sampling.Items.Add(Me.Mnu_By_Selection)
        Me.Group_Sampling.Items.Add(Me.Mnu_Samp_Criteria)
        Me.Group_Sampling.Items.Add(Me.Mnu_RandomProfile)
        Me.Group_Sampling.Items.Add(Me.Mnu_RandomAnalysis)
        resources.ApplyResources(Me.Group_Sampling, "Group_Sampling")
        Me.Group_Sampling.Name = "Group_Sampling"
        '
        'Mnu_By_Selection
        '
        Me.Mnu_By_Selection.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_By_Selection.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Selection
        Me.Mnu_By_Selection.Items.Add(Me.Mnu_Systematic)
        Me.Mnu_By_Selection.Items.Add(Me.Mnu_Random)
        Me.Mnu_By_Selection.Items.Add(Me.Mnu_TopLastX)
        resources.ApplyResources(Me.Mnu_By_Selection, "Mnu_By_Selection")
        Me.Mnu_By_Selection.Name = "Mnu_By_Selection"
        Me.Mnu_By_Selection.ShowImage = True
        '
        'Mnu_Systematic
        '
        resources.ApplyResources(Me.Mnu_Systematic, "Mnu_Systematic")
        Me.Mnu_Systematic.Name = "Mnu_Systematic"
        Me.Mnu_Systematic.ShowImage = True
        '
        'Mnu_Random
        '
        resources.ApplyResources(Me.Mnu_Random, "Mnu_Random")
        Me.Mnu_Random.Name = "Mnu_Random"
        Me.Mnu_Random.ShowImage = True
        '
        'Mnu_TopLastX
        '
        Me.Mnu_TopLastX.Image = Global.SolroTix.My.Resources.Resources.eCAAT_TopLastRecords
        resources.ApplyResources(Me.Mnu_TopLastX, "Mnu_TopLastX")
        Me.Mnu_TopLastX.Name = "Mnu_TopLastX"
        Me.Mnu_TopLastX.ShowImage = True
        '
        'Mnu_Samp_Criteria
        '
        Me.Mnu_Samp_Criteria.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_Samp_Criteria.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Criteria
        Me.Mnu_Samp_Criteria.Items.Add(Me.Mnu_Sampling_Analysis)
        Me.Mnu_Samp_Criteria.Items.Add(Me.Mnu_Samp_Search)
        Me.Mnu_Samp_Criteria.Items.Add(Me.Mnu_Sampl_QueryByValues)
        Me.Mnu_Samp_Criteria.Items.Add(Me.Mnu_Sampl_ListOfValues)
        Me.Mnu_Samp_Criteria.Items.Add(Me.Mnu_Sampl_DuplicateIdentify)
        resources.ApplyResources(Me.Mnu_Samp_Criteria, "Mnu_Samp_Criteria")
        Me.Mnu_Samp_Criteria.Name = "Mnu_Samp_Criteria"
        Me.Mnu_Samp_Criteria.ShowImage = True
        '
        'Mnu_Sampling_Analysis
        '
        Me.Mnu_Sampling_Analysis.Image = Global.SolroTix.My.Resources.Resources.Analytical
        Me.Mnu_Sampling_Analysis.Items.Add(Me.Mnu_Sampl_NumericAnalysis)
        Me.Mnu_Sampling_Analysis.Items.Add(Me.Mnu_Sampl_CharAnalysis)
        Me.Mnu_Sampling_Analysis.Items.Add(Me.Mnu_Sampling_Number)
        Me.Mnu_Sampling_Analysis.Items.Add(Me.Mnu_Sampl_Statistics)
        Me.Mnu_Sampling_Analysis.Items.Add(Me.Mnu_Sampl_Exceptions)
        resources.ApplyResources(Me.Mnu_Sampling_Analysis, "Mnu_Sampling_Analysis")
        Me.Mnu_Sampling_Analysis.Name = "Mnu_Sampling_Analysis"
        Me.Mnu_Sampling_Analysis.ShowImage = True
        '
        'Mnu_Sampl_NumericAnalysis
        '
        Me.Mnu_Sampl_NumericAnalysis.Image = Global.SolroTix.My.Resources.Resources.eCAAT_NumberAnalysis
        resources.ApplyResources(Me.Mnu_Sampl_NumericAnalysis, "Mnu_Sampl_NumericAnalysis")
        Me.Mnu_Sampl_NumericAnalysis.Name = "Mnu_Sampl_NumericAnalysis"
        Me.Mnu_Sampl_NumericAnalysis.ShowImage = True
        '
        'Mnu_Sampl_CharAnalysis
        '
        Me.Mnu_Sampl_CharAnalysis.Image = Global.SolroTix.My.Resources.Resources.eCAAT_CharacterAnalysis
        resources.ApplyResources(Me.Mnu_Sampl_CharAnalysis, "Mnu_Sampl_CharAnalysis")
        Me.Mnu_Sampl_CharAnalysis.Name = "Mnu_Sampl_CharAnalysis"
        Me.Mnu_Sampl_CharAnalysis.ShowImage = True
        '
        'Mnu_Sampling_Number
        '
        Me.Mnu_Sampling_Number.Image = Global.SolroTix.My.Resources.Resources.eCAAT_RemoveNonNumeric
        resources.ApplyResources(Me.Mnu_Sampling_Number, "Mnu_Sampling_Number")
        Me.Mnu_Sampling_Number.Name = "Mnu_Sampling_Number"
        Me.Mnu_Sampling_Number.ShowImage = True
        '
        'Mnu_Sampl_Statistics
        '
        Me.Mnu_Sampl_Statistics.Image = Global.SolroTix.My.Resources.Resources.Statistics_icon
        resources.ApplyResources(Me.Mnu_Sampl_Statistics, "Mnu_Sampl_Statistics")
        Me.Mnu_Sampl_Statistics.Name = "Mnu_Sampl_Statistics"
        Me.Mnu_Sampl_Statistics.ShowImage = True
        '
        'Mnu_Sampl_Exceptions
        '
        Me.Mnu_Sampl_Exceptions.Image = Global.SolroTix.My.Resources.Resources.Exception
        resources.ApplyResources(Me.Mnu_Sampl_Exceptions, "Mnu_Sampl_Exceptions")
        Me.Mnu_Sampl_Exceptions.Name = "Mnu_Sampl_Exceptions"
        Me.Mnu_Sampl_Exceptions.ShowImage = True
        '
        'Mnu_Samp_Search
        '
        Me.Mnu_Samp_Search.Image = Global.SolroTix.My.Resources.Resources.search_Fields
        resources.ApplyResources(Me.Mnu_Samp_Search, "Mnu_Samp_Search")
        Me.Mnu_Samp_Search.Name = "Mnu_Samp_Search"
        Me.Mnu_Samp_Search.ShowImage = True
        '
        'Mnu_Sampl_QueryByValues
        '
        resources.ApplyResources(Me.Mnu_Sampl_QueryByValues, "Mnu_Sampl_QueryByValues")
        Me.Mnu_Sampl_QueryByValues.Name = "Mnu_Sampl_QueryByValues"
        Me.Mnu_Sampl_QueryByValues.ShowImage = True
        '
        'Mnu_Sampl_ListOfValues
        '
        Me.Mnu_Sampl_ListOfValues.Image = Global.SolroTix.My.Resources.Resources.eCAAT_ExtractHyperlink
        resources.ApplyResources(Me.Mnu_Sampl_ListOfValues, "Mnu_Sampl_ListOfValues")
        Me.Mnu_Sampl_ListOfValues.Name = "Mnu_Sampl_ListOfValues"
        Me.Mnu_Sampl_ListOfValues.ShowImage = True
        '
        'Mnu_Sampl_DuplicateIdentify
        '
        resources.ApplyResources(Me.Mnu_Sampl_DuplicateIdentify, "Mnu_Sampl_DuplicateIdentify")
        Me.Mnu_Sampl_DuplicateIdentify.Name = "Mnu_Sampl_DuplicateIdentify"
        Me.Mnu_Sampl_DuplicateIdentify.ShowImage = True
        '
        'Mnu_RandomProfile
        '
        Me.Mnu_RandomProfile.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_RandomProfile.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Profiling
        Me.Mnu_RandomProfile.Items.Add(Me.Mnu_Stratified)
        Me.Mnu_RandomProfile.Items.Add(Me.Mnu_Sampl_Classification)
        Me.Mnu_RandomProfile.Items.Add(Me.Mnu_StratifiedRandom)
        Me.Mnu_RandomProfile.Items.Add(Me.Mnu_Sampling_QuickSummarise)
        Me.Mnu_RandomProfile.Items.Add(Me.Mnu_Sampling_Classify)
        Me.Mnu_RandomProfile.Items.Add(Me.Mnu_Sampling_AgingSummary)
        Me.Mnu_RandomProfile.Items.Add(Me.Mnu_Sampling_MIS)
        resources.ApplyResources(Me.Mnu_RandomProfile, "Mnu_RandomProfile")
        Me.Mnu_RandomProfile.Name = "Mnu_RandomProfile"
        Me.Mnu_RandomProfile.ShowImage = True
        '
        'Mnu_Stratified
        '
        Me.Mnu_Stratified.Image = Global.SolroTix.My.Resources.Resources.StratifiedRandom
        Me.Mnu_Stratified.Items.Add(Me.Mnu_Sampl_SatNumericB)
        Me.Mnu_Stratified.Items.Add(Me.Mnu_Sampl_SatDateB)
        Me.Mnu_Stratified.Items.Add(Me.Mnu_Sampl_SatCharacterB)
        Me.Mnu_Stratified.Items.Add(Me.Mnu_Sampl_Aging_TwoFld)
        resources.ApplyResources(Me.Mnu_Stratified, "Mnu_Stratified")
        Me.Mnu_Stratified.Name = "Mnu_Stratified"
        Me.Mnu_Stratified.ShowImage = True
        '
        'Mnu_Sampl_SatNumericB
        '
        resources.ApplyResources(Me.Mnu_Sampl_SatNumericB, "Mnu_Sampl_SatNumericB")
        Me.Mnu_Sampl_SatNumericB.Name = "Mnu_Sampl_SatNumericB"
        Me.Mnu_Sampl_SatNumericB.ShowImage = True
        '
        'Mnu_Sampl_SatDateB
        '
        resources.ApplyResources(Me.Mnu_Sampl_SatDateB, "Mnu_Sampl_SatDateB")
        Me.Mnu_Sampl_SatDateB.Name = "Mnu_Sampl_SatDateB"
        Me.Mnu_Sampl_SatDateB.ShowImage = True
        '
        'Mnu_Sampl_SatCharacterB
        '
        resources.ApplyResources(Me.Mnu_Sampl_SatCharacterB, "Mnu_Sampl_SatCharacterB")
        Me.Mnu_Sampl_SatCharacterB.Name = "Mnu_Sampl_SatCharacterB"
        Me.Mnu_Sampl_SatCharacterB.ShowImage = True
        '
        'Mnu_Sampl_Aging_TwoFld
        '
        Me.Mnu_Sampl_Aging_TwoFld.Image = Global.SolroTix.My.Resources.Resources.Ageing
        resources.ApplyResources(Me.Mnu_Sampl_Aging_TwoFld, "Mnu_Sampl_Aging_TwoFld")
        Me.Mnu_Sampl_Aging_TwoFld.Name = "Mnu_Sampl_Aging_TwoFld"
        Me.Mnu_Sampl_Aging_TwoFld.ShowImage = True
        '
        'Mnu_Sampl_Classification
        '
        Me.Mnu_Sampl_Classification.Image = Global.SolroTix.My.Resources.Resources.Classify
        Me.Mnu_Sampl_Classification.Items.Add(Me.Mnu_Sampl_Quadrants)
        Me.Mnu_Sampl_Classification.Items.Add(Me.Mnu_Sampling_Percentile)
        Me.Mnu_Sampl_Classification.Items.Add(Me.Mnu_Sampling_Data_Cluster)
        Me.Mnu_Sampl_Classification.Items.Add(Me.Mnu_Sampl_Pattern)
        resources.ApplyResources(Me.Mnu_Sampl_Classification, "Mnu_Sampl_Classification")
        Me.Mnu_Sampl_Classification.Name = "Mnu_Sampl_Classification"
        Me.Mnu_Sampl_Classification.ShowImage = True
        '
        'Mnu_Sampl_Quadrants
        '
        Me.Mnu_Sampl_Quadrants.Image = Global.SolroTix.My.Resources.Resources.eCAAT_Query
        resources.ApplyResources(Me.Mnu_Sampl_Quadrants, "Mnu_Sampl_Quadrants")
        Me.Mnu_Sampl_Quadrants.Name = "Mnu_Sampl_Quadrants"
        Me.Mnu_Sampl_Quadrants.ShowImage = True
        '
        'Mnu_Sampling_Percentile
        '
        Me.Mnu_Sampling_Percentile.Image = Global.SolroTix.My.Resources.Resources.Percentile_Analysis
        resources.ApplyResources(Me.Mnu_Sampling_Percentile, "Mnu_Sampling_Percentile")
        Me.Mnu_Sampling_Percentile.Name = "Mnu_Sampling_Percentile"
        Me.Mnu_Sampling_Percentile.ShowImage = True
        '
        'Mnu_Sampling_Data_Cluster
        '
        Me.Mnu_Sampling_Data_Cluster.Image = Global.SolroTix.My.Resources.Resources.Cluster_Analysis
        resources.ApplyResources(Me.Mnu_Sampling_Data_Cluster, "Mnu_Sampling_Data_Cluster")
        Me.Mnu_Sampling_Data_Cluster.Name = "Mnu_Sampling_Data_Cluster"
        Me.Mnu_Sampling_Data_Cluster.ShowImage = True
        '
        'Mnu_Sampl_Pattern
        '
        Me.Mnu_Sampl_Pattern.Image = Global.SolroTix.My.Resources.Resources.Pattern_Analysis
        resources.ApplyResources(Me.Mnu_Sampl_Pattern, "Mnu_Sampl_Pattern")
        Me.Mnu_Sampl_Pattern.Name = "Mnu_Sampl_Pattern"
        Me.Mnu_Sampl_Pattern.ShowImage = True
        '
        'Mnu_StratifiedRandom
        '
        resources.ApplyResources(Me.Mnu_StratifiedRandom, "Mnu_StratifiedRandom")
        Me.Mnu_StratifiedRandom.Name = "Mnu_StratifiedRandom"
        Me.Mnu_StratifiedRandom.ShowImage = True
        '
        'Mnu_Sampling_QuickSummarise
        '
        Me.Mnu_Sampling_QuickSummarise.Image = Global.SolroTix.My.Resources.Resources.Summarize
        resources.ApplyResources(Me.Mnu_Sampling_QuickSummarise, "Mnu_Sampling_QuickSummarise")
        Me.Mnu_Sampling_QuickSummarise.Name = "Mnu_Sampling_QuickSummarise"
        Me.Mnu_Sampling_QuickSummarise.ShowImage = True
        '
        'Mnu_Sampling_Classify
        '
        Me.Mnu_Sampling_Classify.Image = Global.SolroTix.My.Resources.Resources.Classify
        resources.ApplyResources(Me.Mnu_Sampling_Classify, "Mnu_Sampling_Classify")
        Me.Mnu_Sampling_Classify.Name = "Mnu_Sampling_Classify"
        Me.Mnu_Sampling_Classify.ShowImage = True
        '
        'Mnu_Sampling_AgingSummary
        '
        Me.Mnu_Sampling_AgingSummary.Image = Global.SolroTix.My.Resources.Resources.Ageing_Analysis_Reports
        resources.ApplyResources(Me.Mnu_Sampling_AgingSummary, "Mnu_Sampling_AgingSummary")
        Me.Mnu_Sampling_AgingSummary.Name = "Mnu_Sampling_AgingSummary"
        Me.Mnu_Sampling_AgingSummary.ShowImage = True
        '
        'Mnu_Sampling_MIS
        '
        Me.Mnu_Sampling_MIS.Image = Global.SolroTix.My.Resources.Resources.MIS2
        resources.ApplyResources(Me.Mnu_Sampling_MIS, "Mnu_Sampling_MIS")
        Me.Mnu_Sampling_MIS.Name = "Mnu_Sampling_MIS"
        Me.Mnu_Sampling_MIS.ShowImage = True
        '
        'Mnu_RandomAnalysis
        '
        Me.Mnu_RandomAnalysis.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_RandomAnalysis.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Analysing
        Me.Mnu_RandomAnalysis.Items.Add(Me.Mnu_Sampling_ParetoAnalysis)
        Me.Mnu_RandomAnalysis.Items.Add(Me.Mnu_Sampling_ABCAnalysis)
        Me.Mnu_RandomAnalysis.Items.Add(Me.Mnu_Sampling_ABCDAnalysis)
        Me.Mnu_RandomAnalysis.Items.Add(Me.Mnu_RSF_Sampling)
        Me.Mnu_RandomAnalysis.Items.Add(Me.Mnu_MVF_Sampling)
        Me.Mnu_RandomAnalysis.Items.Add(Me.Mnu_Sampling_BenfordsLaw)
        resources.ApplyResources(Me.Mnu_RandomAnalysis, "Mnu_RandomAnalysis")
        Me.Mnu_RandomAnalysis.Name = "Mnu_RandomAnalysis"
        Me.Mnu_RandomAnalysis.ShowImage = True
        '
        'Mnu_Sampling_ParetoAnalysis
        '
        Me.Mnu_Sampling_ParetoAnalysis.Image = Global.SolroTix.My.Resources.Resources.eCAAT_Classify
        resources.ApplyResources(Me.Mnu_Sampling_ParetoAnalysis, "Mnu_Sampling_ParetoAnalysis")
        Me.Mnu_Sampling_ParetoAnalysis.Name = "Mnu_Sampling_ParetoAnalysis"
        Me.Mnu_Sampling_ParetoAnalysis.ShowImage = True
        '
        'Mnu_Sampling_ABCAnalysis
        '
        Me.Mnu_Sampling_ABCAnalysis.Image = Global.SolroTix.My.Resources.Resources.eCAAT_CharacterAnalysis
        resources.ApplyResources(Me.Mnu_Sampling_ABCAnalysis, "Mnu_Sampling_ABCAnalysis")
        Me.Mnu_Sampling_ABCAnalysis.Name = "Mnu_Sampling_ABCAnalysis"
        Me.Mnu_Sampling_ABCAnalysis.ShowImage = True
        '
        'Mnu_Sampling_ABCDAnalysis
        '
        Me.Mnu_Sampling_ABCDAnalysis.Image = Global.SolroTix.My.Resources.Resources.ABCD_Analysis
        resources.ApplyResources(Me.Mnu_Sampling_ABCDAnalysis, "Mnu_Sampling_ABCDAnalysis")
        Me.Mnu_Sampling_ABCDAnalysis.Name = "Mnu_Sampling_ABCDAnalysis"
        Me.Mnu_Sampling_ABCDAnalysis.ShowImage = True
        '
        'Mnu_RSF_Sampling
        '
        Me.Mnu_RSF_Sampling.Image = Global.SolroTix.My.Resources.Resources.eCAAT_GapsNumeric
        resources.ApplyResources(Me.Mnu_RSF_Sampling, "Mnu_RSF_Sampling")
        Me.Mnu_RSF_Sampling.Name = "Mnu_RSF_Sampling"
        Me.Mnu_RSF_Sampling.ShowImage = True
        '
        'Mnu_MVF_Sampling
        '
        Me.Mnu_MVF_Sampling.Image = Global.SolroTix.My.Resources.Resources.eCAAT_CharacaterStratification
        resources.ApplyResources(Me.Mnu_MVF_Sampling, "Mnu_MVF_Sampling")
        Me.Mnu_MVF_Sampling.Name = "Mnu_MVF_Sampling"
        Me.Mnu_MVF_Sampling.ShowImage = True
        '
        'Mnu_Sampling_BenfordsLaw
        '
        resources.ApplyResources(Me.Mnu_Sampling_BenfordsLaw, "Mnu_Sampling_BenfordsLaw")
        Me.Mnu_Sampling_BenfordsLaw.Name = "Mnu_Sampling_BenfordsLaw"
        Me.Mnu_Sampling_BenfordsLaw.ShowImage = True
        '
        'Group_Investigate
        '
        Me.Group_Investigate.Items.Add(Me.Mnu_InvestigateAnalysis)
        Me.Group_Investigate.Items.Add(Me.Mnu_InvestigateQuery)
        Me.Group_Investigate.Items.Add(Me.Mnu_InvestigateRelate)
        Me.Group_Investigate.Items.Add(Me.Mnu_Templates)
        resources.ApplyResources(Me.Group_Investigate, "Group_Investigate")
        Me.Group_Investigate.Name = "Group_Investigate"
        '
        'Mnu_InvestigateAnalysis
        '
        Me.Mnu_InvestigateAnalysis.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_InvestigateAnalysis.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Analysis
        Me.Mnu_InvestigateAnalysis.Items.Add(Me.Mnu_Comparative)
        Me.Mnu_InvestigateAnalysis.Items.Add(Me.Mnu_3D_Reports)
        Me.Mnu_InvestigateAnalysis.Items.Add(Me.Mnu_MisB)
        Me.Mnu_InvestigateAnalysis.Items.Add(Me.Mnu_ParetoAnalysis)
        Me.Mnu_InvestigateAnalysis.Items.Add(Me.Mnu_ABCAnalysis)
        Me.Mnu_InvestigateAnalysis.Items.Add(Me.Mnu_ABCD_Analysis)
        Me.Mnu_InvestigateAnalysis.Items.Add(Me.Mnu_RSF)
        Me.Mnu_InvestigateAnalysis.Items.Add(Me.Mnu_MVF)
        Me.Mnu_InvestigateAnalysis.Items.Add(Me.Mnu_Compute_Compare)
        Me.Mnu_InvestigateAnalysis.Items.Add(Me.Mnu_ComputeAndCompareCalculator)
        Me.Mnu_InvestigateAnalysis.Items.Add(Me.Mnu_Compute4Conditions)
        Me.Mnu_InvestigateAnalysis.Items.Add(Me.Mnu_Range)
        Me.Mnu_InvestigateAnalysis.Items.Add(Me.Mnu_forPivotColumns)
        Me.Mnu_InvestigateAnalysis.Items.Add(Me.Mnu_for_Sparklines)
        resources.ApplyResources(Me.Mnu_InvestigateAnalysis, "Mnu_InvestigateAnalysis")
        Me.Mnu_InvestigateAnalysis.Name = "Mnu_InvestigateAnalysis"
        Me.Mnu_InvestigateAnalysis.ShowImage = True
        '
        'Mnu_Comparative
        '
        Me.Mnu_Comparative.Image = Global.SolroTix.My.Resources.Resources.Comparative
        Me.Mnu_Comparative.Items.Add(Me.Mnu_Compare_IN_Column)
        Me.Mnu_Comparative.Items.Add(Me.Mnu_Compare_N_Column)
        Me.Mnu_Comparative.Items.Add(Me.Mnu_CompareSheet)
        Me.Mnu_Comparative.Items.Add(Me.Mnu_CompareColumns)
        Me.Mnu_Comparative.Items.Add(Me.Mnu_CompareFile)
        Me.Mnu_Comparative.Items.Add(Me.Mnu_Compare_ByMultipleFiles)
        Me.Mnu_Comparative.Items.Add(Me.Mnu_Value_Analysis)
        Me.Mnu_Comparative.Items.Add(Me.Mnu_StrataAnalysis)
        Me.Mnu_Comparative.Items.Add(Me.Mnu_By_Period)
        resources.ApplyResources(Me.Mnu_Comparative, "Mnu_Comparative")
        Me.Mnu_Comparative.Name = "Mnu_Comparative"
        Me.Mnu_Comparative.ShowImage = True
        '
        'Mnu_Compare_IN_Column
        '
        Me.Mnu_Compare_IN_Column.Image = Global.SolroTix.My.Resources.Resources.column_icon
        Me.Mnu_Compare_IN_Column.Items.Add(Me.Mnu_CompareNColumn)
        Me.Mnu_Compare_IN_Column.Items.Add(Me.Mnu_CompareNColumnMultiple)
        Me.Mnu_Compare_IN_Column.Items.Add(Me.Mnu_CompareNColumn4Files)
        resources.ApplyResources(Me.Mnu_Compare_IN_Column, "Mnu_Compare_IN_Column")
        Me.Mnu_Compare_IN_Column.Name = "Mnu_Compare_IN_Column"
        Me.Mnu_Compare_IN_Column.ShowImage = True
        '
        'Mnu_CompareNColumn
        '
        Me.Mnu_CompareNColumn.Image = Global.SolroTix.My.Resources.Resources.column_icon
        resources.ApplyResources(Me.Mnu_CompareNColumn, "Mnu_CompareNColumn")
        Me.Mnu_CompareNColumn.Name = "Mnu_CompareNColumn"
        Me.Mnu_CompareNColumn.ShowImage = True
        '
        'Mnu_CompareNColumnMultiple
        '
        resources.ApplyResources(Me.Mnu_CompareNColumnMultiple, "Mnu_CompareNColumnMultiple")
        Me.Mnu_CompareNColumnMultiple.Name = "Mnu_CompareNColumnMultiple"
        Me.Mnu_CompareNColumnMultiple.ShowImage = True
        '
        'Mnu_CompareNColumn4Files
        '
        Me.Mnu_CompareNColumn4Files.Image = Global.SolroTix.My.Resources.Resources.Columnar
        resources.ApplyResources(Me.Mnu_CompareNColumn4Files, "Mnu_CompareNColumn4Files")
        Me.Mnu_CompareNColumn4Files.Name = "Mnu_CompareNColumn4Files"
        Me.Mnu_CompareNColumn4Files.ShowImage = True
        '
        'Mnu_Compare_N_Column
        '
        Me.Mnu_Compare_N_Column.Image = Global.SolroTix.My.Resources.Resources.column_icon
        resources.ApplyResources(Me.Mnu_Compare_N_Column, "Mnu_Compare_N_Column")
        Me.Mnu_Compare_N_Column.Name = "Mnu_Compare_N_Column"
        Me.Mnu_Compare_N_Column.ShowImage = True
        '
        'Mnu_CompareSheet
        '
        resources.ApplyResources(Me.Mnu_CompareSheet, "Mnu_CompareSheet")
        Me.Mnu_CompareSheet.Name = "Mnu_CompareSheet"
        Me.Mnu_CompareSheet.ShowImage = True
        '
        'Mnu_CompareColumns
        '
        Me.Mnu_CompareColumns.Image = Global.SolroTix.My.Resources.Resources.column_icon
        resources.ApplyResources(Me.Mnu_CompareColumns, "Mnu_CompareColumns")
        Me.Mnu_CompareColumns.Name = "Mnu_CompareColumns"
        Me.Mnu_CompareColumns.ShowImage = True
        '
        'Mnu_CompareFile
        '
        resources.ApplyResources(Me.Mnu_CompareFile, "Mnu_CompareFile")
        Me.Mnu_CompareFile.Name = "Mnu_CompareFile"
        Me.Mnu_CompareFile.ShowImage = True
        '
        'Mnu_Compare_ByMultipleFiles
        '
        Me.Mnu_Compare_ByMultipleFiles.Image = Global.SolroTix.My.Resources.Resources.eCAAT_MultipleSheet
        resources.ApplyResources(Me.Mnu_Compare_ByMultipleFiles, "Mnu_Compare_ByMultipleFiles")
        Me.Mnu_Compare_ByMultipleFiles.Name = "Mnu_Compare_ByMultipleFiles"
        Me.Mnu_Compare_ByMultipleFiles.ShowImage = True
        '
        'Mnu_Value_Analysis
        '
        Me.Mnu_Value_Analysis.Image = Global.SolroTix.My.Resources.Resources.Analysis
        resources.ApplyResources(Me.Mnu_Value_Analysis, "Mnu_Value_Analysis")
        Me.Mnu_Value_Analysis.Name = "Mnu_Value_Analysis"
        Me.Mnu_Value_Analysis.ShowImage = True
        '
        'Mnu_StrataAnalysis
        '
        Me.Mnu_StrataAnalysis.Image = Global.SolroTix.My.Resources.Resources.Stratify
        resources.ApplyResources(Me.Mnu_StrataAnalysis, "Mnu_StrataAnalysis")
        Me.Mnu_StrataAnalysis.Name = "Mnu_StrataAnalysis"
        Me.Mnu_StrataAnalysis.ShowImage = True
        '
        'Mnu_By_Period
        '
        Me.Mnu_By_Period.Image = Global.SolroTix.My.Resources.Resources.PeriodWise
        resources.ApplyResources(Me.Mnu_By_Period, "Mnu_By_Period")
        Me.Mnu_By_Period.Name = "Mnu_By_Period"
        Me.Mnu_By_Period.ShowImage = True
        '
        'Mnu_3D_Reports
        '
        Me.Mnu_3D_Reports.Image = Global.SolroTix.My.Resources.Resources.MIS_3D
        Me.Mnu_3D_Reports.Items.Add(Me.Mnu_MIS_3D)
        Me.Mnu_3D_Reports.Items.Add(Me.Mnu_StratifyNumeric)
        Me.Mnu_3D_Reports.Items.Add(Me.Mnu_StratifyCharacter)
        Me.Mnu_3D_Reports.Items.Add(Me.Mnu_StratifyAgingTwoFlds)
        Me.Mnu_3D_Reports.Items.Add(Me.Mnu_StratifyAging)
        resources.ApplyResources(Me.Mnu_3D_Reports, "Mnu_3D_Reports")
        Me.Mnu_3D_Reports.Name = "Mnu_3D_Reports"
        Me.Mnu_3D_Reports.ShowImage = True
        '
        'Mnu_MIS_3D
        '
        Me.Mnu_MIS_3D.Image = Global.SolroTix.My.Resources.Resources.MIS_3D
        resources.ApplyResources(Me.Mnu_MIS_3D, "Mnu_MIS_3D")
        Me.Mnu_MIS_3D.Name = "Mnu_MIS_3D"
        Me.Mnu_MIS_3D.ShowImage = True
        '
        'Mnu_StratifyNumeric
        '
        Me.Mnu_StratifyNumeric.Image = Global.SolroTix.My.Resources.Resources.eCAAT_NumericStratification
        resources.ApplyResources(Me.Mnu_StratifyNumeric, "Mnu_StratifyNumeric")
        Me.Mnu_StratifyNumeric.Name = "Mnu_StratifyNumeric"
        Me.Mnu_StratifyNumeric.ShowImage = True
        '
        'Mnu_StratifyCharacter
        '
        Me.Mnu_StratifyCharacter.Image = Global.SolroTix.My.Resources.Resources.eCAAT_CharacaterStratification
        resources.ApplyResources(Me.Mnu_StratifyCharacter, "Mnu_StratifyCharacter")
        Me.Mnu_StratifyCharacter.Name = "Mnu_StratifyCharacter"
        Me.Mnu_StratifyCharacter.ShowImage = True
        '
        'Mnu_StratifyAgingTwoFlds
        '
        Me.Mnu_StratifyAgingTwoFlds.Image = Global.SolroTix.My.Resources.Resources.Ageing
        resources.ApplyResources(Me.Mnu_StratifyAgingTwoFlds, "Mnu_StratifyAgingTwoFlds")
        Me.Mnu_StratifyAgingTwoFlds.Name = "Mnu_StratifyAgingTwoFlds"
        Me.Mnu_StratifyAgingTwoFlds.ShowImage = True
        '
        'Mnu_StratifyAging
        '
        resources.ApplyResources(Me.Mnu_StratifyAging, "Mnu_StratifyAging")
        Me.Mnu_StratifyAging.Name = "Mnu_StratifyAging"
        Me.Mnu_StratifyAging.ShowImage = True
        '
        'Mnu_MisB
        '
        resources.ApplyResources(Me.Mnu_MisB, "Mnu_MisB")
        Me.Mnu_MisB.Name = "Mnu_MisB"
        Me.Mnu_MisB.ShowImage = True
        '
        'Mnu_ParetoAnalysis
        '
        resources.ApplyResources(Me.Mnu_ParetoAnalysis, "Mnu_ParetoAnalysis")
        Me.Mnu_ParetoAnalysis.Name = "Mnu_ParetoAnalysis"
        Me.Mnu_ParetoAnalysis.ShowImage = True
        '
        'Mnu_ABCAnalysis
        '
        resources.ApplyResources(Me.Mnu_ABCAnalysis, "Mnu_ABCAnalysis")
        Me.Mnu_ABCAnalysis.Name = "Mnu_ABCAnalysis"
        Me.Mnu_ABCAnalysis.ShowImage = True
        '
        'Mnu_ABCD_Analysis
        '
        Me.Mnu_ABCD_Analysis.Image = Global.SolroTix.My.Resources.Resources.ABCD_Analysis
        resources.ApplyResources(Me.Mnu_ABCD_Analysis, "Mnu_ABCD_Analysis")
        Me.Mnu_ABCD_Analysis.Name = "Mnu_ABCD_Analysis"
        Me.Mnu_ABCD_Analysis.ShowImage = True
        '
        'Mnu_RSF
        '
        resources.ApplyResources(Me.Mnu_RSF, "Mnu_RSF")
        Me.Mnu_RSF.Name = "Mnu_RSF"
        Me.Mnu_RSF.ShowImage = True
        '
        'Mnu_MVF
        '
        resources.ApplyResources(Me.Mnu_MVF, "Mnu_MVF")
        Me.Mnu_MVF.Name = "Mnu_MVF"
        Me.Mnu_MVF.ShowImage = True
        '
        'Mnu_Compute_Compare
        '
        Me.Mnu_Compute_Compare.Image = Global.SolroTix.My.Resources.Resources.Computation
        resources.ApplyResources(Me.Mnu_Compute_Compare, "Mnu_Compute_Compare")
        Me.Mnu_Compute_Compare.Name = "Mnu_Compute_Compare"
        Me.Mnu_Compute_Compare.ShowImage = True
        '
        'Mnu_ComputeAndCompareCalculator
        '
        Me.Mnu_ComputeAndCompareCalculator.Image = Global.SolroTix.My.Resources.Resources.Validate
        resources.ApplyResources(Me.Mnu_ComputeAndCompareCalculator, "Mnu_ComputeAndCompareCalculator")
        Me.Mnu_ComputeAndCompareCalculator.Name = "Mnu_ComputeAndCompareCalculator"
        Me.Mnu_ComputeAndCompareCalculator.ShowImage = True
        '
        'Mnu_Compute4Conditions
        '
        Me.Mnu_Compute4Conditions.Image = Global.SolroTix.My.Resources.Resources.Comparative
        resources.ApplyResources(Me.Mnu_Compute4Conditions, "Mnu_Compute4Conditions")
        Me.Mnu_Compute4Conditions.Name = "Mnu_Compute4Conditions"
        Me.Mnu_Compute4Conditions.ShowImage = True
        '
        'Mnu_Range
        '
        Me.Mnu_Range.Image = Global.SolroTix.My.Resources.Resources.Range_Image
        resources.ApplyResources(Me.Mnu_Range, "Mnu_Range")
        Me.Mnu_Range.Name = "Mnu_Range"
        Me.Mnu_Range.ShowImage = True
        '
        'Mnu_forPivotColumns
        '
        Me.Mnu_forPivotColumns.Image = Global.SolroTix.My.Resources.Resources.Pivot_Table
        resources.ApplyResources(Me.Mnu_forPivotColumns, "Mnu_forPivotColumns")
        Me.Mnu_forPivotColumns.Name = "Mnu_forPivotColumns"
        Me.Mnu_forPivotColumns.ShowImage = True
        '
        'Mnu_for_Sparklines
        '
        Me.Mnu_for_Sparklines.Image = Global.SolroTix.My.Resources.Resources.Statistics_icon2
        resources.ApplyResources(Me.Mnu_for_Sparklines, "Mnu_for_Sparklines")
        Me.Mnu_for_Sparklines.Name = "Mnu_for_Sparklines"
        Me.Mnu_for_Sparklines.ShowImage = True
        '
        'Mnu_InvestigateQuery
        '
        Me.Mnu_InvestigateQuery.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_InvestigateQuery.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Query
        Me.Mnu_InvestigateQuery.Items.Add(Me.Mnu_NumberAnalysis)
        Me.Mnu_InvestigateQuery.Items.Add(Me.Mnu_CharacterAnalysis)
        Me.Mnu_InvestigateQuery.Items.Add(Me.Mnu_ExceptionalReport)
        Me.Mnu_InvestigateQuery.Items.Add(Me.Mnu_ListToFind)
        Me.Mnu_InvestigateQuery.Items.Add(Me.Mnu_List_To_Delete)
        Me.Mnu_InvestigateQuery.Items.Add(Me.Mnu_ECE_ListToFilter)
        Me.Mnu_InvestigateQuery.Items.Add(Me.Mnu_ECE_FilterAndExtract)
        Me.Mnu_InvestigateQuery.Items.Add(Me.Mnu_VerifyNumbers)
        Me.Mnu_InvestigateQuery.Items.Add(Me.Mnu_QueryByValues)
        resources.ApplyResources(Me.Mnu_InvestigateQuery, "Mnu_InvestigateQuery")
        Me.Mnu_InvestigateQuery.Name = "Mnu_InvestigateQuery"
        Me.Mnu_InvestigateQuery.ShowImage = True
        '
        'Mnu_NumberAnalysis
        '
        resources.ApplyResources(Me.Mnu_NumberAnalysis, "Mnu_NumberAnalysis")
        Me.Mnu_NumberAnalysis.Name = "Mnu_NumberAnalysis"
        Me.Mnu_NumberAnalysis.ShowImage = True
        '
        'Mnu_CharacterAnalysis
        '
        resources.ApplyResources(Me.Mnu_CharacterAnalysis, "Mnu_CharacterAnalysis")
        Me.Mnu_CharacterAnalysis.Name = "Mnu_CharacterAnalysis"
        Me.Mnu_CharacterAnalysis.ShowImage = True
        '
        'Mnu_ExceptionalReport
        '
        resources.ApplyResources(Me.Mnu_ExceptionalReport, "Mnu_ExceptionalReport")
        Me.Mnu_ExceptionalReport.Name = "Mnu_ExceptionalReport"
        Me.Mnu_ExceptionalReport.ShowImage = True
        '
        'Mnu_ListToFind
        '
        resources.ApplyResources(Me.Mnu_ListToFind, "Mnu_ListToFind")
        Me.Mnu_ListToFind.Name = "Mnu_ListToFind"
        Me.Mnu_ListToFind.ShowImage = True
        '
        'Mnu_List_To_Delete
        '
        Me.Mnu_List_To_Delete.Image = Global.SolroTix.My.Resources.Resources.Advanced_FInd
        resources.ApplyResources(Me.Mnu_List_To_Delete, "Mnu_List_To_Delete")
        Me.Mnu_List_To_Delete.Name = "Mnu_List_To_Delete"
        Me.Mnu_List_To_Delete.ShowImage = True
        '
        'Mnu_ECE_ListToFilter
        '
        resources.ApplyResources(Me.Mnu_ECE_ListToFilter, "Mnu_ECE_ListToFilter")
        Me.Mnu_ECE_ListToFilter.Name = "Mnu_ECE_ListToFilter"
        Me.Mnu_ECE_ListToFilter.ShowImage = True
        '
        'Mnu_ECE_FilterAndExtract
        '
        Me.Mnu_ECE_FilterAndExtract.Image = Global.SolroTix.My.Resources.Resources.eCAAT_ExtractVisible
        resources.ApplyResources(Me.Mnu_ECE_FilterAndExtract, "Mnu_ECE_FilterAndExtract")
        Me.Mnu_ECE_FilterAndExtract.Name = "Mnu_ECE_FilterAndExtract"
        Me.Mnu_ECE_FilterAndExtract.ShowImage = True
        '
        'Mnu_VerifyNumbers
        '
        resources.ApplyResources(Me.Mnu_VerifyNumbers, "Mnu_VerifyNumbers")
        Me.Mnu_VerifyNumbers.Name = "Mnu_VerifyNumbers"
        Me.Mnu_VerifyNumbers.ShowImage = True
        '
        'Mnu_QueryByValues
        '
        resources.ApplyResources(Me.Mnu_QueryByValues, "Mnu_QueryByValues")
        Me.Mnu_QueryByValues.Name = "Mnu_QueryByValues"
        Me.Mnu_QueryByValues.ShowImage = True
        '
        'Mnu_InvestigateRelate
        '
        Me.Mnu_InvestigateRelate.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_InvestigateRelate.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Relate
        Me.Mnu_InvestigateRelate.Items.Add(Me.Mnu_AppendFiles)
        Me.Mnu_InvestigateRelate.Items.Add(Me.Mnu_Data_Validate)
        Me.Mnu_InvestigateRelate.Items.Add(Me.Mnu_SimpleJoin)
        Me.Mnu_InvestigateRelate.Items.Add(Me.Mnu_JoinFiles)
        Me.Mnu_InvestigateRelate.Items.Add(Me.Mnu_JoinAndCompute2Files)
        Me.Mnu_InvestigateRelate.Items.Add(Me.Mnu_Link_Analysis)
        Me.Mnu_InvestigateRelate.Items.Add(Me.Mnu_JoinAndComputeMultiple)
        Me.Mnu_InvestigateRelate.Items.Add(Me.Mnu_3WayMatching)
        Me.Mnu_InvestigateRelate.Items.Add(Me.Mnu_Consolidate)
        Me.Mnu_InvestigateRelate.Items.Add(Me.Mnu_DataAggregation)
        Me.Mnu_InvestigateRelate.Items.Add(Me.Separator1)
        Me.Mnu_InvestigateRelate.Items.Add(Me.Mnu_CompareTbs)
        resources.ApplyResources(Me.Mnu_InvestigateRelate, "Mnu_InvestigateRelate")
        Me.Mnu_InvestigateRelate.Name = "Mnu_InvestigateRelate"
        Me.Mnu_InvestigateRelate.ShowImage = True
        '
        'Mnu_AppendFiles
        '
        Me.Mnu_AppendFiles.Image = Global.SolroTix.My.Resources.Resources.AppendFIles
        Me.Mnu_AppendFiles.Items.Add(Me.Mnu_Appand)
        Me.Mnu_AppendFiles.Items.Add(Me.Mnu_UnmatchedColumn)
        resources.ApplyResources(Me.Mnu_AppendFiles, "Mnu_AppendFiles")
        Me.Mnu_AppendFiles.Name = "Mnu_AppendFiles"
        Me.Mnu_AppendFiles.ShowImage = True
        '
        'Mnu_Appand
        '
        Me.Mnu_Appand.Image = Global.SolroTix.My.Resources.Resources.Append
        resources.ApplyResources(Me.Mnu_Appand, "Mnu_Appand")
        Me.Mnu_Appand.Name = "Mnu_Appand"
        Me.Mnu_Appand.ShowImage = True
        '
        'Mnu_UnmatchedColumn
        '
        Me.Mnu_UnmatchedColumn.Image = Global.SolroTix.My.Resources.Resources.AppendFIles
        resources.ApplyResources(Me.Mnu_UnmatchedColumn, "Mnu_UnmatchedColumn")
        Me.Mnu_UnmatchedColumn.Name = "Mnu_UnmatchedColumn"
        Me.Mnu_UnmatchedColumn.ShowImage = True
        '
        'Mnu_Data_Validate
        '
        Me.Mnu_Data_Validate.Image = Global.SolroTix.My.Resources.Resources.Validate
        Me.Mnu_Data_Validate.Items.Add(Me.Mnu_Date)
        Me.Mnu_Data_Validate.Items.Add(Me.Mnu_Totals)
        Me.Mnu_Data_Validate.Items.Add(Me.Mnu_Duplicates)
        resources.ApplyResources(Me.Mnu_Data_Validate, "Mnu_Data_Validate")
        Me.Mnu_Data_Validate.Name = "Mnu_Data_Validate"
        Me.Mnu_Data_Validate.ShowImage = True
        '
        'Mnu_Date
        '
        Me.Mnu_Date.Image = Global.SolroTix.My.Resources.Resources._Date
        resources.ApplyResources(Me.Mnu_Date, "Mnu_Date")
        Me.Mnu_Date.Name = "Mnu_Date"
        Me.Mnu_Date.ShowImage = True
        '
        'Mnu_Totals
        '
        Me.Mnu_Totals.Image = Global.SolroTix.My.Resources.Resources.table_sum
        resources.ApplyResources(Me.Mnu_Totals, "Mnu_Totals")
        Me.Mnu_Totals.Name = "Mnu_Totals"
        Me.Mnu_Totals.ShowImage = True
        '
        'Mnu_Duplicates
        '
        Me.Mnu_Duplicates.Image = Global.SolroTix.My.Resources.Resources.Dupli_icon
        resources.ApplyResources(Me.Mnu_Duplicates, "Mnu_Duplicates")
        Me.Mnu_Duplicates.Name = "Mnu_Duplicates"
        Me.Mnu_Duplicates.ShowImage = True
        '
        'Mnu_SimpleJoin
        '
        Me.Mnu_SimpleJoin.Image = Global.SolroTix.My.Resources.Resources.eCAAT_JoinFiles
        resources.ApplyResources(Me.Mnu_SimpleJoin, "Mnu_SimpleJoin")
        Me.Mnu_SimpleJoin.Name = "Mnu_SimpleJoin"
        Me.Mnu_SimpleJoin.ShowImage = True
        '
        'Mnu_JoinFiles
        '
        resources.ApplyResources(Me.Mnu_JoinFiles, "Mnu_JoinFiles")
        Me.Mnu_JoinFiles.Name = "Mnu_JoinFiles"
        Me.Mnu_JoinFiles.ShowImage = True
        '
        'Mnu_JoinAndCompute2Files
        '
        Me.Mnu_JoinAndCompute2Files.Image = Global.SolroTix.My.Resources.Resources.eCAAT_JoinFiles
        resources.ApplyResources(Me.Mnu_JoinAndCompute2Files, "Mnu_JoinAndCompute2Files")
        Me.Mnu_JoinAndCompute2Files.Name = "Mnu_JoinAndCompute2Files"
        Me.Mnu_JoinAndCompute2Files.ShowImage = True
        '
        'Mnu_Link_Analysis
        '
        Me.Mnu_Link_Analysis.Image = Global.SolroTix.My.Resources.Resources.LinkAnalysis
        resources.ApplyResources(Me.Mnu_Link_Analysis, "Mnu_Link_Analysis")
        Me.Mnu_Link_Analysis.Name = "Mnu_Link_Analysis"
        Me.Mnu_Link_Analysis.ShowImage = True
        '
        'Mnu_JoinAndComputeMultiple
        '
        Me.Mnu_JoinAndComputeMultiple.Image = Global.SolroTix.My.Resources.Resources.eCAAT_MultipleSheet
        resources.ApplyResources(Me.Mnu_JoinAndComputeMultiple, "Mnu_JoinAndComputeMultiple")
        Me.Mnu_JoinAndComputeMultiple.Name = "Mnu_JoinAndComputeMultiple"
        Me.Mnu_JoinAndComputeMultiple.ShowImage = True
        '
        'Mnu_3WayMatching
        '
        Me.Mnu_3WayMatching.Image = Global.SolroTix.My.Resources.Resources._3WayMatching
        resources.ApplyResources(Me.Mnu_3WayMatching, "Mnu_3WayMatching")
        Me.Mnu_3WayMatching.Name = "Mnu_3WayMatching"
        Me.Mnu_3WayMatching.ShowImage = True
        '
        'Mnu_Consolidate
        '
        resources.ApplyResources(Me.Mnu_Consolidate, "Mnu_Consolidate")
        Me.Mnu_Consolidate.Name = "Mnu_Consolidate"
        Me.Mnu_Consolidate.ShowImage = True
        '
        'Mnu_DataAggregation
        '
        resources.ApplyResources(Me.Mnu_DataAggregation, "Mnu_DataAggregation")
        Me.Mnu_DataAggregation.Name = "Mnu_DataAggregation"
        Me.Mnu_DataAggregation.ShowImage = True
        '
        'Separator1
        '
        Me.Separator1.Name = "Separator1"
        '
        'Mnu_CompareTbs
        '
        Me.Mnu_CompareTbs.Image = Global.SolroTix.My.Resources.Resources.eCAAT_CompareSheets
        resources.ApplyResources(Me.Mnu_CompareTbs, "Mnu_CompareTbs")
        Me.Mnu_CompareTbs.Name = "Mnu_CompareTbs"
        Me.Mnu_CompareTbs.ShowImage = True
        '
        'Mnu_Templates
        '
        Me.Mnu_Templates.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_Templates.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Templates
        Me.Mnu_Templates.Items.Add(Me.Mnu_ValidateMenu)
        Me.Mnu_Templates.Items.Add(Me.Mnu_Financial_Analysis_Models)
        Me.Mnu_Templates.Items.Add(Me.Mnu_LuhnAlgorithm)
        Me.Mnu_Templates.Items.Add(Me.Mnu_Authentication)
        Me.Mnu_Templates.Items.Add(Me.Mnu_Existance)
        Me.Mnu_Templates.Items.Add(Me.Mnu_AnalyticalReview)
        Me.Mnu_Templates.Items.Add(Me.Mnu_Back_Dated_Trans)
        Me.Mnu_Templates.Items.Add(Me.Mnu_DebitCredit)
        Me.Mnu_Templates.Items.Add(Me.Mnu_InsertMultipleSheets)
        Me.Mnu_Templates.Items.Add(Me.Mnu_AgeCalculator)
        resources.ApplyResources(Me.Mnu_Templates, "Mnu_Templates")
        Me.Mnu_Templates.Name = "Mnu_Templates"
        Me.Mnu_Templates.ShowImage = True
        '
        'Mnu_ValidateMenu
        '
        Me.Mnu_ValidateMenu.Image = Global.SolroTix.My.Resources.Resources.Validate
        Me.Mnu_ValidateMenu.Items.Add(Me.Mnu_PANValidation)
        Me.Mnu_ValidateMenu.Items.Add(Me.Mnu_ValidateGSTIN)
        Me.Mnu_ValidateMenu.Items.Add(Me.Mnu_ValidateEmailIds)
        Me.Mnu_ValidateMenu.Items.Add(Me.Mnu_ValidateDomain)
        Me.Mnu_ValidateMenu.Items.Add(Me.Mnu_ValidateMobileNumber)
        resources.ApplyResources(Me.Mnu_ValidateMenu, "Mnu_ValidateMenu")
        Me.Mnu_ValidateMenu.Name = "Mnu_ValidateMenu"
        Me.Mnu_ValidateMenu.ShowImage = True
        '
        'Mnu_PANValidation
        '
        resources.ApplyResources(Me.Mnu_PANValidation, "Mnu_PANValidation")
        Me.Mnu_PANValidation.Name = "Mnu_PANValidation"
        Me.Mnu_PANValidation.ShowImage = True
        '
        'Mnu_ValidateGSTIN
        '
        Me.Mnu_ValidateGSTIN.Image = Global.SolroTix.My.Resources.Resources.Validate_GSTIN
        resources.ApplyResources(Me.Mnu_ValidateGSTIN, "Mnu_ValidateGSTIN")
        Me.Mnu_ValidateGSTIN.Name = "Mnu_ValidateGSTIN"
        Me.Mnu_ValidateGSTIN.ShowImage = True
        '
        'Mnu_ValidateEmailIds
        '
        Me.Mnu_ValidateEmailIds.Image = Global.SolroTix.My.Resources.Resources.Email_Id
        resources.ApplyResources(Me.Mnu_ValidateEmailIds, "Mnu_ValidateEmailIds")
        Me.Mnu_ValidateEmailIds.Name = "Mnu_ValidateEmailIds"
        Me.Mnu_ValidateEmailIds.ShowImage = True
        '
        'Mnu_ValidateDomain
        '
        Me.Mnu_ValidateDomain.Image = Global.SolroTix.My.Resources.Resources.DutiesTaxes
        resources.ApplyResources(Me.Mnu_ValidateDomain, "Mnu_ValidateDomain")
        Me.Mnu_ValidateDomain.Name = "Mnu_ValidateDomain"
        Me.Mnu_ValidateDomain.ShowImage = True
        '
        'Mnu_ValidateMobileNumber
        '
        Me.Mnu_ValidateMobileNumber.Image = Global.SolroTix.My.Resources.Resources.Validate
        resources.ApplyResources(Me.Mnu_ValidateMobileNumber, "Mnu_ValidateMobileNumber")
        Me.Mnu_ValidateMobileNumber.Name = "Mnu_ValidateMobileNumber"
        Me.Mnu_ValidateMobileNumber.ShowImage = True
        '
        'Mnu_Financial_Analysis_Models
        '
        Me.Mnu_Financial_Analysis_Models.Image = Global.SolroTix.My.Resources.Resources.eCAAT_Periodicity
        Me.Mnu_Financial_Analysis_Models.Items.Add(Me.Mnu_Altman_ZScore)
        Me.Mnu_Financial_Analysis_Models.Items.Add(Me.Mnu_BeneishMScore)
        resources.ApplyResources(Me.Mnu_Financial_Analysis_Models, "Mnu_Financial_Analysis_Models")
        Me.Mnu_Financial_Analysis_Models.Name = "Mnu_Financial_Analysis_Models"
        Me.Mnu_Financial_Analysis_Models.ShowImage = True
        '
        'Mnu_Altman_ZScore
        '
        Me.Mnu_Altman_ZScore.Image = Global.SolroTix.My.Resources.Resources.Z_Score
        resources.ApplyResources(Me.Mnu_Altman_ZScore, "Mnu_Altman_ZScore")
        Me.Mnu_Altman_ZScore.Name = "Mnu_Altman_ZScore"
        Me.Mnu_Altman_ZScore.ShowImage = True
        '
        'Mnu_BeneishMScore
        '
        Me.Mnu_BeneishMScore.Image = Global.SolroTix.My.Resources.Resources.M_Score
        resources.ApplyResources(Me.Mnu_BeneishMScore, "Mnu_BeneishMScore")
        Me.Mnu_BeneishMScore.Name = "Mnu_BeneishMScore"
        Me.Mnu_BeneishMScore.ShowImage = True
        '
        'Mnu_LuhnAlgorithm
        '
        resources.ApplyResources(Me.Mnu_LuhnAlgorithm, "Mnu_LuhnAlgorithm")
        Me.Mnu_LuhnAlgorithm.Name = "Mnu_LuhnAlgorithm"
        Me.Mnu_LuhnAlgorithm.ShowImage = True
        '
        'Mnu_Authentication
        '
        resources.ApplyResources(Me.Mnu_Authentication, "Mnu_Authentication")
        Me.Mnu_Authentication.Name = "Mnu_Authentication"
        Me.Mnu_Authentication.ShowImage = True
        '
        'Mnu_Existance
        '
        Me.Mnu_Existance.Image = Global.SolroTix.My.Resources.Resources.Existence
        resources.ApplyResources(Me.Mnu_Existance, "Mnu_Existance")
        Me.Mnu_Existance.Name = "Mnu_Existance"
        Me.Mnu_Existance.ShowImage = True
        '
        'Mnu_AnalyticalReview
        '
        resources.ApplyResources(Me.Mnu_AnalyticalReview, "Mnu_AnalyticalReview")
        Me.Mnu_AnalyticalReview.Name = "Mnu_AnalyticalReview"
        Me.Mnu_AnalyticalReview.ShowImage = True
        '
        'Mnu_Back_Dated_Trans
        '
        Me.Mnu_Back_Dated_Trans.Image = Global.SolroTix.My.Resources.Resources.Date1
        resources.ApplyResources(Me.Mnu_Back_Dated_Trans, "Mnu_Back_Dated_Trans")
        Me.Mnu_Back_Dated_Trans.Name = "Mnu_Back_Dated_Trans"
        Me.Mnu_Back_Dated_Trans.ShowImage = True
        '
        'Mnu_DebitCredit
        '
        resources.ApplyResources(Me.Mnu_DebitCredit, "Mnu_DebitCredit")
        Me.Mnu_DebitCredit.Name = "Mnu_DebitCredit"
        Me.Mnu_DebitCredit.ShowImage = True
        '
        'Mnu_InsertMultipleSheets
        '
        resources.ApplyResources(Me.Mnu_InsertMultipleSheets, "Mnu_InsertMultipleSheets")
        Me.Mnu_InsertMultipleSheets.Name = "Mnu_InsertMultipleSheets"
        Me.Mnu_InsertMultipleSheets.ShowImage = True
        '
        'Mnu_AgeCalculator
        '
        Me.Mnu_AgeCalculator.Image = Global.SolroTix.My.Resources.Resources.Compute_Age
        resources.ApplyResources(Me.Mnu_AgeCalculator, "Mnu_AgeCalculator")
        Me.Mnu_AgeCalculator.Name = "Mnu_AgeCalculator"
        Me.Mnu_AgeCalculator.ShowImage = True
        '
        'Group_Utilities
        '
        Me.Group_Utilities.Items.Add(Me.Mnu_OpenSampleData)
        Me.Group_Utilities.Items.Add(Me.Mnu_Workbooks)
        Me.Group_Utilities.Items.Add(Me.Mnu_Sheets)
        Me.Group_Utilities.Items.Add(Me.Mnu_SearchAndRun)
        resources.ApplyResources(Me.Group_Utilities, "Group_Utilities")
        Me.Group_Utilities.Name = "Group_Utilities"
        '
        'Mnu_OpenSampleData
        '
        Me.Mnu_OpenSampleData.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_OpenSampleData.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_SampleData
        resources.ApplyResources(Me.Mnu_OpenSampleData, "Mnu_OpenSampleData")
        Me.Mnu_OpenSampleData.Name = "Mnu_OpenSampleData"
        Me.Mnu_OpenSampleData.ShowImage = True
        '
        'Mnu_Workbooks
        '
        Me.Mnu_Workbooks.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_Workbooks.Dynamic = True
        Me.Mnu_Workbooks.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Navigate
        resources.ApplyResources(Me.Mnu_Workbooks, "Mnu_Workbooks")
        Me.Mnu_Workbooks.Name = "Mnu_Workbooks"
        Me.Mnu_Workbooks.ShowImage = True
        '
        'Mnu_Sheets
        '
        Me.Mnu_Sheets.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_Sheets.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_Sheets
        Me.Mnu_Sheets.Items.Add(Me.IndexSheets)
        Me.Mnu_Sheets.Items.Add(Me.Mnu_ArrangeSheets)
        Me.Mnu_Sheets.Items.Add(Me.Mnu_HideUnhideSheets)
        resources.ApplyResources(Me.Mnu_Sheets, "Mnu_Sheets")
        Me.Mnu_Sheets.Name = "Mnu_Sheets"
        Me.Mnu_Sheets.ShowImage = True
        '
        'IndexSheets
        '
        resources.ApplyResources(Me.IndexSheets, "IndexSheets")
        Me.IndexSheets.Name = "IndexSheets"
        Me.IndexSheets.ShowImage = True
        '
        'Mnu_ArrangeSheets
        '
        resources.ApplyResources(Me.Mnu_ArrangeSheets, "Mnu_ArrangeSheets")
        Me.Mnu_ArrangeSheets.Name = "Mnu_ArrangeSheets"
        Me.Mnu_ArrangeSheets.ShowImage = True
        '
        'Mnu_HideUnhideSheets
        '
        resources.ApplyResources(Me.Mnu_HideUnhideSheets, "Mnu_HideUnhideSheets")
        Me.Mnu_HideUnhideSheets.Name = "Mnu_HideUnhideSheets"
        Me.Mnu_HideUnhideSheets.ShowImage = True
        '
        'Mnu_SearchAndRun
        '
        Me.Mnu_SearchAndRun.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_SearchAndRun.Image = Global.SolroTix.My.Resources.Resources.eCAATMod_SearchAndRun
        resources.ApplyResources(Me.Mnu_SearchAndRun, "Mnu_SearchAndRun")
        Me.Mnu_SearchAndRun.Name = "Mnu_SearchAndRun"
        Me.Mnu_SearchAndRun.ShowImage = True
        '
        'Grp_Analysis
        '
        Me.Grp_Analysis.Items.Add(Me.Mnu_OneClick)
        resources.ApplyResources(Me.Grp_Analysis, "Grp_Analysis")
        Me.Grp_Analysis.Name = "Grp_Analysis"
        '
        'Mnu_OneClick
        '
        Me.Mnu_OneClick.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_OneClick.Image = Global.SolroTix.My.Resources.Resources.OneClickIcon
        resources.ApplyResources(Me.Mnu_OneClick, "Mnu_OneClick")
        Me.Mnu_OneClick.Name = "Mnu_OneClick"
        Me.Mnu_OneClick.ShowImage = True
        '
        'Grp_Help_Options
        '
        Me.Grp_Help_Options.Items.Add(Me.Mnu_Help)
        Me.Grp_Help_Options.Items.Add(Me.Mnu_Options)
        Me.Grp_Help_Options.Items.Add(Me.Mnu_ABoutUs)
        resources.ApplyResources(Me.Grp_Help_Options, "Grp_Help_Options")
        Me.Grp_Help_Options.Name = "Grp_Help_Options"
        '
        'Mnu_Help
        '
        resources.ApplyResources(Me.Mnu_Help, "Mnu_Help")
        Me.Mnu_Help.Items.Add(Me.Mnu_Help_FAQ)
        Me.Mnu_Help.Items.Add(Me.Mnu_Help_Contents)
        Me.Mnu_Help.Items.Add(Me.Mnu_eC_ReleaseNote)
        Me.Mnu_Help.Items.Add(Me.Mnu_Updates)
        Me.Mnu_Help.Items.Add(Me.Mnu_EC_TestData)
        Me.Mnu_Help.Items.Add(Me.Mnu_TipOfTheDay)
        Me.Mnu_Help.Name = "Mnu_Help"
        Me.Mnu_Help.ShowImage = True
        '
        'Mnu_Help_FAQ
        '
        resources.ApplyResources(Me.Mnu_Help_FAQ, "Mnu_Help_FAQ")
        Me.Mnu_Help_FAQ.Name = "Mnu_Help_FAQ"
        Me.Mnu_Help_FAQ.ShowImage = True
        '
        'Mnu_Help_Contents
        '
        resources.ApplyResources(Me.Mnu_Help_Contents, "Mnu_Help_Contents")
        Me.Mnu_Help_Contents.Name = "Mnu_Help_Contents"
        Me.Mnu_Help_Contents.ShowImage = True
        '
        'Mnu_eC_ReleaseNote
        '
        Me.Mnu_eC_ReleaseNote.Image = Global.SolroTix.My.Resources.Resources.Comments
        resources.ApplyResources(Me.Mnu_eC_ReleaseNote, "Mnu_eC_ReleaseNote")
        Me.Mnu_eC_ReleaseNote.Name = "Mnu_eC_ReleaseNote"
        Me.Mnu_eC_ReleaseNote.ShowImage = True
        '
        'Mnu_Updates
        '
        resources.ApplyResources(Me.Mnu_Updates, "Mnu_Updates")
        Me.Mnu_Updates.Name = "Mnu_Updates"
        Me.Mnu_Updates.ShowImage = True
        '
        'Mnu_EC_TestData
        '
        resources.ApplyResources(Me.Mnu_EC_TestData, "Mnu_EC_TestData")
        Me.Mnu_EC_TestData.Name = "Mnu_EC_TestData"
        Me.Mnu_EC_TestData.ShowImage = True
        '
        'Mnu_TipOfTheDay
        '
        resources.ApplyResources(Me.Mnu_TipOfTheDay, "Mnu_TipOfTheDay")
        Me.Mnu_TipOfTheDay.Name = "Mnu_TipOfTheDay"
        Me.Mnu_TipOfTheDay.ShowImage = True
        '
        'Mnu_Options
        '
        resources.ApplyResources(Me.Mnu_Options, "Mnu_Options")
        Me.Mnu_Options.Items.Add(Me.Mnu_EC_NewActivate)
        Me.Mnu_Options.Items.Add(Me.Mnu_eCAAT_Surrender_License)
        Me.Mnu_Options.Items.Add(Me.Mnu_eCAAT_ReActivate)
        Me.Mnu_Options.Items.Add(Me.Mnu_Register_eCAAT)
        Me.Mnu_Options.Name = "Mnu_Options"
        Me.Mnu_Options.ShowImage = True
        '
        'Mnu_EC_NewActivate
        '
        Me.Mnu_EC_NewActivate.Image = Global.SolroTix.My.Resources.Resources.ReActivate
        Me.Mnu_EC_NewActivate.Items.Add(Me.Mnu_eCAAT_New_License)
        Me.Mnu_EC_NewActivate.Items.Add(Me.Mnu_eCAAT_Demo_License)
        Me.Mnu_EC_NewActivate.Items.Add(Me.Mnu_Renewal_Add_License_eCAAT)
        resources.ApplyResources(Me.Mnu_EC_NewActivate, "Mnu_EC_NewActivate")
        Me.Mnu_EC_NewActivate.Name = "Mnu_EC_NewActivate"
        Me.Mnu_EC_NewActivate.ShowImage = True
        '
        'Mnu_eCAAT_New_License
        '
        Me.Mnu_eCAAT_New_License.Image = Global.SolroTix.My.Resources.Resources.Paid
        resources.ApplyResources(Me.Mnu_eCAAT_New_License, "Mnu_eCAAT_New_License")
        Me.Mnu_eCAAT_New_License.Name = "Mnu_eCAAT_New_License"
        Me.Mnu_eCAAT_New_License.ShowImage = True
        '
        'Mnu_eCAAT_Demo_License
        '
        Me.Mnu_eCAAT_Demo_License.Image = Global.SolroTix.My.Resources.Resources.Surrender
        resources.ApplyResources(Me.Mnu_eCAAT_Demo_License, "Mnu_eCAAT_Demo_License")
        Me.Mnu_eCAAT_Demo_License.Name = "Mnu_eCAAT_Demo_License"
        Me.Mnu_eCAAT_Demo_License.ShowImage = True
        '
        'Mnu_Renewal_Add_License_eCAAT
        '
        Me.Mnu_Renewal_Add_License_eCAAT.Image = Global.SolroTix.My.Resources.Resources.Add
        resources.ApplyResources(Me.Mnu_Renewal_Add_License_eCAAT, "Mnu_Renewal_Add_License_eCAAT")
        Me.Mnu_Renewal_Add_License_eCAAT.Name = "Mnu_Renewal_Add_License_eCAAT"
        Me.Mnu_Renewal_Add_License_eCAAT.ShowImage = True
        '
        'Mnu_eCAAT_Surrender_License
        '
        Me.Mnu_eCAAT_Surrender_License.Image = Global.SolroTix.My.Resources.Resources.Surrender
        resources.ApplyResources(Me.Mnu_eCAAT_Surrender_License, "Mnu_eCAAT_Surrender_License")
        Me.Mnu_eCAAT_Surrender_License.Name = "Mnu_eCAAT_Surrender_License"
        Me.Mnu_eCAAT_Surrender_License.ShowImage = True
        '
        'Mnu_eCAAT_ReActivate
        '
        Me.Mnu_eCAAT_ReActivate.Image = Global.SolroTix.My.Resources.Resources.ReActivate
        Me.Mnu_eCAAT_ReActivate.Items.Add(Me.Mnu_eCAAT_Reactivate_Surrender_License)
        Me.Mnu_eCAAT_ReActivate.Items.Add(Me.Mnu_eCAAT_Reactivate_Formatted_License)
        resources.ApplyResources(Me.Mnu_eCAAT_ReActivate, "Mnu_eCAAT_ReActivate")
        Me.Mnu_eCAAT_ReActivate.Name = "Mnu_eCAAT_ReActivate"
        Me.Mnu_eCAAT_ReActivate.ShowImage = True
        '
        'Mnu_eCAAT_Reactivate_Surrender_License
        '
        Me.Mnu_eCAAT_Reactivate_Surrender_License.Image = Global.SolroTix.My.Resources.Resources.eCAAT_Surrender
        resources.ApplyResources(Me.Mnu_eCAAT_Reactivate_Surrender_License, "Mnu_eCAAT_Reactivate_Surrender_License")
        Me.Mnu_eCAAT_Reactivate_Surrender_License.Name = "Mnu_eCAAT_Reactivate_Surrender_License"
        Me.Mnu_eCAAT_Reactivate_Surrender_License.ShowImage = True
        '
        'Mnu_eCAAT_Reactivate_Formatted_License
        '
        Me.Mnu_eCAAT_Reactivate_Formatted_License.Image = Global.SolroTix.My.Resources.Resources.Formatted_System
        resources.ApplyResources(Me.Mnu_eCAAT_Reactivate_Formatted_License, "Mnu_eCAAT_Reactivate_Formatted_License")
        Me.Mnu_eCAAT_Reactivate_Formatted_License.Name = "Mnu_eCAAT_Reactivate_Formatted_License"
        Me.Mnu_eCAAT_Reactivate_Formatted_License.ShowImage = True
        '
        'Mnu_Register_eCAAT
        '
        Me.Mnu_Register_eCAAT.Image = Global.SolroTix.My.Resources.Resources.Register1
        resources.ApplyResources(Me.Mnu_Register_eCAAT, "Mnu_Register_eCAAT")
        Me.Mnu_Register_eCAAT.Name = "Mnu_Register_eCAAT"
        Me.Mnu_Register_eCAAT.ShowImage = True
        '
        'Mnu_ABoutUs
        '
        resources.ApplyResources(Me.Mnu_ABoutUs, "Mnu_ABoutUs")
        Me.Mnu_ABoutUs.Name = "Mnu_ABoutUs"
        Me.Mnu_ABoutUs.ShowImage = True
        '
        'Group_Activate_Wincaat
        '
        Me.Group_Activate_Wincaat.Items.Add(Me.Mnu_WinCAAT_NewActivate)
        Me.Group_Activate_Wincaat.Items.Add(Me.Mnu_WinCAAT_ReActivate)
        resources.ApplyResources(Me.Group_Activate_Wincaat, "Group_Activate_Wincaat")
        Me.Group_Activate_Wincaat.Name = "Group_Activate_Wincaat"
        '
        'Mnu_WinCAAT_NewActivate
        '
        Me.Mnu_WinCAAT_NewActivate.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_WinCAAT_NewActivate.Image = Global.SolroTix.My.Resources.Resources.ReActivate
        Me.Mnu_WinCAAT_NewActivate.Items.Add(Me.Btn_WinCAAT_NewLicense)
        Me.Mnu_WinCAAT_NewActivate.Items.Add(Me.Mnu_WinCAAT_Demo_License)
        Me.Mnu_WinCAAT_NewActivate.Items.Add(Me.Mnu_WincAAT_Renew_Add)
        resources.ApplyResources(Me.Mnu_WinCAAT_NewActivate, "Mnu_WinCAAT_NewActivate")
        Me.Mnu_WinCAAT_NewActivate.Name = "Mnu_WinCAAT_NewActivate"
        Me.Mnu_WinCAAT_NewActivate.ShowImage = True
        '
        'Btn_WinCAAT_NewLicense
        '
        Me.Btn_WinCAAT_NewLicense.Image = Global.SolroTix.My.Resources.Resources.Paid
        resources.ApplyResources(Me.Btn_WinCAAT_NewLicense, "Btn_WinCAAT_NewLicense")
        Me.Btn_WinCAAT_NewLicense.Name = "Btn_WinCAAT_NewLicense"
        Me.Btn_WinCAAT_NewLicense.ShowImage = True
        '
        'Mnu_WinCAAT_Demo_License
        '
        Me.Mnu_WinCAAT_Demo_License.Image = Global.SolroTix.My.Resources.Resources.Surrender
        resources.ApplyResources(Me.Mnu_WinCAAT_Demo_License, "Mnu_WinCAAT_Demo_License")
        Me.Mnu_WinCAAT_Demo_License.Name = "Mnu_WinCAAT_Demo_License"
        Me.Mnu_WinCAAT_Demo_License.ShowImage = True
        '
        'Mnu_WincAAT_Renew_Add
        '
        Me.Mnu_WincAAT_Renew_Add.Image = Global.SolroTix.My.Resources.Resources.Add
        resources.ApplyResources(Me.Mnu_WincAAT_Renew_Add, "Mnu_WincAAT_Renew_Add")
        Me.Mnu_WincAAT_Renew_Add.Name = "Mnu_WincAAT_Renew_Add"
        Me.Mnu_WincAAT_Renew_Add.ShowImage = True
        '
        'Mnu_WinCAAT_ReActivate
        '
        Me.Mnu_WinCAAT_ReActivate.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Mnu_WinCAAT_ReActivate.Image = Global.SolroTix.My.Resources.Resources.CreateIndex
        Me.Mnu_WinCAAT_ReActivate.Items.Add(Me.Btn_WinCAAT_Reactivate_Surrender_License)
        Me.Mnu_WinCAAT_ReActivate.Items.Add(Me.Btn_WinCAAT_Reactivate_Formatted_License)
        Me.Mnu_WinCAAT_ReActivate.Items.Add(Me.Btn_Migrate_License_To_Loc_Mac)
        resources.ApplyResources(Me.Mnu_WinCAAT_ReActivate, "Mnu_WinCAAT_ReActivate")
        Me.Mnu_WinCAAT_ReActivate.Name = "Mnu_WinCAAT_ReActivate"
        Me.Mnu_WinCAAT_ReActivate.ShowImage = True
        '
        'Btn_WinCAAT_Reactivate_Surrender_License
        '
        Me.Btn_WinCAAT_Reactivate_Surrender_License.Image = Global.SolroTix.My.Resources.Resources.eCAAT_Surrender
        resources.ApplyResources(Me.Btn_WinCAAT_Reactivate_Surrender_License, "Btn_WinCAAT_Reactivate_Surrender_License")
        Me.Btn_WinCAAT_Reactivate_Surrender_License.Name = "Btn_WinCAAT_Reactivate_Surrender_License"
        Me.Btn_WinCAAT_Reactivate_Surrender_License.ShowImage = True
        '
        'Btn_WinCAAT_Reactivate_Formatted_License
        '
        Me.Btn_WinCAAT_Reactivate_Formatted_License.Image = Global.SolroTix.My.Resources.Resources.Formatted_System
        resources.ApplyResources(Me.Btn_WinCAAT_Reactivate_Formatted_License, "Btn_WinCAAT_Reactivate_Formatted_License")
        Me.Btn_WinCAAT_Reactivate_Formatted_License.Name = "Btn_WinCAAT_Reactivate_Formatted_License"
        Me.Btn_WinCAAT_Reactivate_Formatted_License.ShowImage = True
        '
        'Btn_Migrate_License_To_Loc_Mac
        '
        Me.Btn_Migrate_License_To_Loc_Mac.Image = Global.SolroTix.My.Resources.Resources.Migrate_User
        resources.ApplyResources(Me.Btn_Migrate_License_To_Loc_Mac, "Btn_Migrate_License_To_Loc_Mac")
        Me.Btn_Migrate_License_To_Loc_Mac.Name = "Btn_Migrate_License_To_Loc_Mac"
        Me.Btn_Migrate_License_To_Loc_Mac.ShowImage = True
        '
        'niMain
        '
        resources.ApplyResources(Me.niMain, "niMain")
        '
        'Menu1
        '
        resources.ApplyResources(Me.Menu1, "Menu1")
        Me.Menu1.Name = "Menu1"
        '
        'Ribbon1
        '
        Me.Name = "Ribbon1"
        Me.RibbonType = "Microsoft.Excel.Workbook"
        Me.Tabs.Add(Me.eCAATEnt)
        Me.eCAATEnt.ResumeLayout(False)
        Me.eCAATEnt.PerformLayout()
        Me.Group_Curate.ResumeLayout(False)
        Me.Group_Curate.PerformLayout()
        Me.Group_Profile.ResumeLayout(False)
        Me.Group_Profile.PerformLayout()
        Me.Group_Analyse.ResumeLayout(False)
        Me.Group_Analyse.PerformLayout()
        Me.Group_Sampling.ResumeLayout(False)
        Me.Group_Sampling.PerformLayout()
        Me.Group_Investigate.ResumeLayout(False)
        Me.Group_Investigate.PerformLayout()
        Me.Group_Utilities.ResumeLayout(False)
        Me.Group_Utilities.PerformLayout()
        Me.Grp_Analysis.ResumeLayout(False)
        Me.Grp_Analysis.PerformLayout()
        Me.Grp_Help_Options.ResumeLayout(False)
        Me.Grp_Help_Options.PerformLayout()
        Me.Group_Activate_Wincaat.ResumeLayout(False)
        Me.Group_Activate_Wincaat.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class

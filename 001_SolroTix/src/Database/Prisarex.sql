-- The tables of the add-in's own database (C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb), from the add-in's SQL:
-- the CREATE TABLE / ALTER TABLE of Frm_Start_up_Events and GlobalVariable1.InsertToAuditLog, and the INSERT / SELECT / UPDATE
-- column lists of the dialogs for the tables nothing creates. ThisAddIn_Startup runs it when the database is missing.
-- One Access SQL statement per ";" at a line end; lines starting with "--" are skipped.

CREATE TABLE [ReRunMst] ([FilePath] Memo, [TblNo] Text(255), [ReviewNo] Memo, [TaskNo] Memo, [chkFunc] Memo, [typofFunc] Memo,
  [FirstFld] Memo, [SecFld] Memo, [MinVal] Memo, [MaxVal] Memo, [IncrVal] Memo, [PeriodType] Memo, [CondtoDisp] Memo,
  [Actualcond] Memo, [RngFrom] Memo, [RngTo] Memo, [ResultType] Memo, [TblName] Memo, [ActualTblName] Memo,
  [ActualFuncName] Memo, [TaskDate] DateTime, [GroupBy] Memo, [intFld] Memo, [gTopSummaryChk] Memo, [gRESelFld_ToDis] Memo,
  [ActualFunctionName] Text(255), [gLowerBound] Memo, [gUpperBound] Memo, [GrowthFactorStatus] Memo);

CREATE TABLE [eCAATActLog] ([FunctionName] Memo, [WorksheetName] Memo, [WorkbookName] Memo, [Filepath] Memo, [PerformedAt] DateTime);

CREATE TABLE [SnapShotDetails] ([SnapShotName] Memo, [PerformedAt] DateTime, [FilePath] Memo);

CREATE TABLE [SnapShotSaveLocation] ([SaveLocation] Memo);

CREATE TABLE [Organization_Details] ([sc_no] Counter, [Company_Name] Text(255), [address] Memo, [city] Text(255),
  [State] Text(255), [Pincode] Text(255), [email_address] Text(255), [phone_no] Text(255), [fax] Text(255),
  [contact_person] Text(255), [Active_Status] YesNo);

CREATE TABLE [Assignment_Details] ([Assign_Id] Counter, [Company_Name] Text(255), [Assignment_Name] Text(255),
  [Client_Name] Text(255), [Assignment_Objective] Memo, [Start_Date] DateTime, [End_Date] DateTime);

CREATE TABLE [Assignment_Team] ([Team_Id] Counter, [Assignment_ID] Long NOT NULL, [User_Name] Text(255), [Role] Text(255));

CREATE TABLE [Template_Creation] ([Temp_ID] Counter, [Template_Name] Text(255), [Template_Type] Text(255),
  [Template_Heading] Text(255), [Performed_Date] DateTime, [File_Info] YesNo, [Enterprise_Info] YesNo, [Index_Sheet] YesNo,
  [Test_Type] Text(255), [Result_WorkBook_Path] Text(255), [Result_WorkBook_Open_Status] YesNo, [TrendLine_Status] YesNo);

CREATE TABLE [Template_Creation_TrendLine] ([Sc_No] Counter, [Temp_ID] Long NOT NULL, [Count] Long NOT NULL,
  [Variance] Long NOT NULL, [PeriodType] Memo, [SummaryField] Memo, [DrawOption] Memo, [ChartWrkSheetOption] Memo,
  [ChartWrkSheetPosition] Memo, [PriMaryFldOrderby] Memo, [SecMaryFldOrderby] Memo, [Result_TabName] Text(255),
  [TrendLine_Count] YesNo, [TrendLine_Sum] YesNo, [TrendLine_Average] YesNo, [TrendLine_Min] YesNo, [TrendLine_Max] YesNo,
  [TrendLine_MVF] YesNo, [TrendLine_SparklineOption] Text(255));

CREATE TABLE [Template_ReRunMst] ([Sc_No] Counter, [Temp_ID] Long NOT NULL, [TemplateName] Memo, [FilePath] Memo,
  [TblNo] Memo, [ReviewNo] Memo, [TaskNo] Memo, [chkFunc] Memo, [typofFunc] Memo, [FirstFld] Memo, [SecFld] Memo,
  [MinVal] Memo, [MaxVal] Memo, [IncrVal] Memo, [PeriodType] Memo, [CondtoDisp] Memo, [Actualcond] Memo, [RngFrom] Memo,
  [RngTo] Memo, [ResultType] Memo, [TblName] Memo, [ActualTblName] Memo, [ActualFuncName] Memo, [TaskDate] DateTime,
  [GroupBy] Memo, [intFld] Memo, [gTopSummaryChk] Memo, [gRESelFld_ToDis] Memo, [gLowerBound] Memo, [gUpperBound] Memo,
  [Template_FuncName] Memo, [Template_Type] Memo, [Template_Heading] Memo, [T_ID] Memo, [AID] Memo, [Test_ID] Memo);

CREATE TABLE [Template_EnterpriseInfo] ([Sc_No] Counter, [Temp_ID] Long NOT NULL, [Template_Name] Text(255),
  [Company_Name] Text(250), [address] Memo, [TaskNo] Text(255), [city] Text(255), [State] Text(255), [Pincode] Text(255),
  [email_address] Text(255), [phone_no] Text(255), [fax] Text(255), [contact_person] Text(255), [Active_Status] YesNo,
  [Task_Date] DateTime);

CREATE TABLE [SavedTemplate_Creation] ([Temp_ID] Counter, [Template Name] Text(255) NOT NULL, [Template_Type] Text(255),
  [Template_Heading] Text(255) NOT NULL, [Performed_Date] DateTime, [File_Info] YesNo, [Enterprise_Info] YesNo,
  [Index_Sheet] YesNo, [Test_Type] Text(255), [Result_WorkBook_Path] Text(255), [Result_WorkBook_Open_Status] YesNo,
  [TrendLine_Status] YesNo);

CREATE TABLE [Template_Category] ([CAT_ID] Counter, [Category_Name] Text(255) NOT NULL, [Create_Date] DateTime);

CREATE TABLE [Template_Type] ([T_ID] Counter, [Type_Name] Text(255) NOT NULL, [Description] Text(255), [Create_Date] DateTime,
  [Test_Type] Long NOT NULL);

CREATE TABLE [Template_Area] ([AID] Counter, [T_ID] Long NOT NULL, [AreaName] Text(255), [CreateDate] DateTime);

CREATE TABLE [Template_Test] ([Test_ID] Counter, [T_ID] Long NOT NULL, [AID] Long NOT NULL, [TestName] Text(255),
  [TestCriteria] Text(255), [CreateDate] DateTime, [TestRisk] Text(255));

CREATE TABLE [Template_Criteria] ([CID] Counter, [Criteria_Name] Text(255) NOT NULL, [Create_Date] DateTime);

CREATE TABLE [Template_Risk] ([RID] Counter, [Risk_Name] Text(255) NOT NULL, [Create_Date] DateTime);

CREATE TABLE [TCT_Template_Creation] ([Temp_ID] Counter, [Template_Name] Text(255), [Template_Type] Text(255),
  [Template_Heading] Text(255), [Performed_Date] DateTime, [File_Info] YesNo, [Enterprise_Info] YesNo, [Index_Sheet] YesNo,
  [Test_Type] Text(255), [Result_WorkBook_Path] Text(255), [Result_WorkBook_Open_Status] YesNo);

CREATE TABLE [TCAAT_MultiThread] ([Function_Name] Text(255), [CompanyName] Text(255), [Query_SOAP_Req] Memo, [Cond] Memo,
  [CheckOptions] Memo, [MonthWise] Memo, [IncrVal] Memo, [VchType] Memo, [Task_Date] DateTime, [StartDate] Text(255),
  [EndDate] Text(255), [TCT_Temp_ID] Long, [CompanyNumber] Text(255));

CREATE TABLE [TCAAT_ReRunMst] ([TblNo] Memo, [CompanyName] Memo, [Qry_SOAP] Memo, [TaskDate] DateTime, [ActualFuncName] Memo);

CREATE TABLE [TCAAT_Act_Log] ([TblNo] Memo, [CompanyName] Memo, [Qry_SOAP] Memo, [TaskDate] DateTime, [WorkbookName] Memo,
  [WorkSheetName] Memo, [FilePath] Memo);

CREATE TABLE [eCAATPanel_Details] ([sc_no] Counter, [Panel_Name] Text(255), [Panel_Status] YesNo);

CREATE TABLE [eCAAT_MostUsedFunctions] ([sc_no] Counter, [Panel] Text(255), [Menu] Text(255), [Function_Name] Text(255),
  [NoOfOccurance] Long, [LastUsed] DateTime, [Plan] Text(255), [Status] Text(255));

CREATE TABLE [eCAATEnt_Favourite] ([Panel_Name] Text(255) NOT NULL, [Menu_Name] Text(255) NOT NULL, [Function_Name] Text(255) NOT NULL);

CREATE TABLE [eCAATPro_Favourite] ([Panel_Name] Text(255) NOT NULL, [Menu_Name] Text(255) NOT NULL, [Function_Name] Text(255) NOT NULL);

CREATE TABLE [eCAATBI_Favourite] ([Panel_Name] Text(255) NOT NULL, [Menu_Name] Text(255) NOT NULL, [Function_Name] Text(255) NOT NULL);

CREATE TABLE [eCAATTS_Favourite] ([Panel_Name] Text(255) NOT NULL, [Menu_Name] Text(255) NOT NULL, [Function_Name] Text(255) NOT NULL);

CREATE TABLE [TCAAT_Favourite] ([Panel_Name] Text(255) NOT NULL, [Menu_Name] Text(255) NOT NULL, [Function_Name] Text(255) NOT NULL);

CREATE TABLE [TCAATPro_Favourite] ([Panel_Name] Text(255) NOT NULL, [Menu_Name] Text(255) NOT NULL, [Function_Name] Text(255) NOT NULL);

CREATE TABLE [MultipleRerun_SavedtemplateList] ([Template_Name] Text(255) NOT NULL);

CREATE TABLE [MultipleRerun_Savetemplate] ([Template_Name] Text(255) NOT NULL, [FileName] Text(255) NOT NULL,
  [FunctionName] Text(255) NOT NULL, [Results] Text(255) NOT NULL, [PerformedAt] DateTime);

CREATE TABLE [ECE_Save_TemplateList] ([SavedTemplate] Text(255) NOT NULL, [Menu_Name] Text(255));

CREATE TABLE [ECE_Save_Template] ([SavedTemplate] Text(255) NOT NULL, [Filepath] Text(255) NOT NULL, [TableName] Text(255),
  [FunctionName] Text(255) NOT NULL, [Results] Text(255), [Performed_Date] DateTime, [Menu_Name] Text(255));

CREATE TABLE [Auto_SaveTemplate] ([FilePath] Memo, [TblNo] Memo, [Template_FuncName] Memo, [SavedTemplateName] Memo);

CREATE TABLE [AutoOpenWorkbook] ([FileName] Text(255), [FilePath] Memo, [AutoOpenStatus] YesNo);

CREATE TABLE [TallyLocations] ([TallyLoc] Memo, [DataLoc] Memo);

CREATE TABLE [Journal_Report] ([JobCode] Text(255) NOT NULL, [Analysis1] Text(255) NOT NULL, [Analysis2] Text(255) NOT NULL,
  [Analysis3] Text(255) NOT NULL, [Analysis4] Text(255) NOT NULL, [Analysis5] Text(255) NOT NULL,
  [Analysis6] Text(255) NOT NULL, [BaseCurrency] Text(255) NOT NULL, [CurrencyCode] Text(255) NOT NULL);

CREATE TABLE [ConfigAndSave] ([Id] Counter, [SettingsType] Text(255), [CombineColumns] Text(255),
  [SelectedColumnstoCombine] Text(255), [ColumnDelimiter] Text(255), [NewColumnNameCombinedCol] Text(255),
  [OtherDelimiter] Text(255), [DeleteColumnYesOrNoCombinedCol] Text(255), [TotalMultipleColumns] Text(255),
  [SelectedColumnsToAdd] Text(255), [NewColumnNameMultiCollAdd] Text(255), [DeleteColYesNoMultiColAdd] Text(255),
  [TotalMultipleRows] Text(255), [SumBasedOnColumns] Text(255), [SelectedColumnsToAddRow] Text(255),
  [DeleteColYesNoMultiRow] Text(255), [DeleteSelectedColumns] Text(255), [SelectedColToDelete] Text(255),
  [FixDate] Text(255), [SelectedColsToFixDate] Text(255), [RemoveEmptyCols] Text(255), [RemoveEmptyRows] Text(255),
  [RenameColumns] Text(255), [selectedColToRename] Text(255));

CREATE TABLE [Task_Schedular] ([SL_NO] Counter, [TaskName] Text(255) NOT NULL, [Author] Text(255) NOT NULL,
  [Description] Memo, [TaskType] Text(255), [TriggerType] Text(255), [StartBoundary] Text(255), [Recur_value] Text(10),
  [SCH_WeekDay_Names] Text(255), [SCH_Month_Names] Text(255), [SCH_Days] Text(255), [Random_Delay] YesNo,
  [Random_Delay_Value] Text(255), [Task_Repeat] YesNo, [Task_Repeat_Value] Text(255), [Task_Repeat_Duration] Text(255),
  [After_Task_Repeat_Duration] YesNo, [Trigger_Execution_TimeLimit_Status] YesNo, [Trigger_Execution_TimeLimit_Value] Text(255),
  [EndBoundary_Status] YesNo, [EndBoundary_Value] Text(255), [Trigger_Enabled] YesNo, [Actions] Text(255),
  [Program_or_Script] Text(255), [Arguments] Text(255), [Idle_Status] YesNo, [Computer_Idle_Value] Text(255),
  [Computer_Wait_Idle_Value] Text(255), [Ceases_To_be_Idle] YesNo, [Restart_idle_resumes] YesNo,
  [Computer_is_on_AC_Power] YesNo, [Computer_is_on_Battery_Power] YesNo, [Wake_the_Computer] YesNo, [Allow_Demand] YesNo,
  [Missed_Task_Run_As_Possible] YesNo, [Task_Fails_Restart_every_Status] YesNo, [Task_Fails_Restart_every_Time] Text(255),
  [Task_Fails_Restart_every_Attempt] Text(255), [Settings_Execution_Time_Limit_Status] YesNo,
  [Settings_Execution_Time_Limit] Text(255), [Allow_Hard_Terminate] YesNo, [Delete_task_After_Status] YesNo,
  [Delete_task_After_Value] Text(255), [Multiple_Instance_Option] Text(255), [Created_Date] DateTime, [Status] YesNo,
  [Wakeup_Mode] Text(255), [SchedulerType] Text(20));

-- The rows Frm_Start_up_Events puts in the tables it creates.
INSERT INTO [eCAATPanel_Details] ([Panel_Name], [Panel_Status]) VALUES ('Curate', True);
INSERT INTO [eCAATPanel_Details] ([Panel_Name], [Panel_Status]) VALUES ('Profile', True);
INSERT INTO [eCAATPanel_Details] ([Panel_Name], [Panel_Status]) VALUES ('Analyse', True);
INSERT INTO [eCAATPanel_Details] ([Panel_Name], [Panel_Status]) VALUES ('Investigate', True);
INSERT INTO [eCAATPanel_Details] ([Panel_Name], [Panel_Status]) VALUES ('Document', True);
INSERT INTO [eCAATPanel_Details] ([Panel_Name], [Panel_Status]) VALUES ('Utilities', True);
INSERT INTO [eCAATPanel_Details] ([Panel_Name], [Panel_Status]) VALUES ('Tools', True);
INSERT INTO [Template_Category] ([Category_Name]) VALUES ('AnalyTIcs Tests');
INSERT INTO [Template_Category] ([Category_Name]) VALUES ('Business Process Tests');
INSERT INTO [Template_Category] ([Category_Name]) VALUES ('Compliance Tests');
INSERT INTO [Template_Category] ([Category_Name]) VALUES ('Audit Tests');
INSERT INTO [Template_Criteria] ([Criteria_Name]) VALUES ('Completeness');
INSERT INTO [Template_Criteria] ([Criteria_Name]) VALUES ('Existence');
INSERT INTO [Template_Criteria] ([Criteria_Name]) VALUES ('Valuation');
INSERT INTO [Template_Criteria] ([Criteria_Name]) VALUES ('Correctness');
INSERT INTO [Template_Criteria] ([Criteria_Name]) VALUES ('Disclosure');
INSERT INTO [Template_Criteria] ([Criteria_Name]) VALUES ('Cut Off');
INSERT INTO [Template_Risk] ([Risk_Name]) VALUES ('High (3)');
INSERT INTO [Template_Risk] ([Risk_Name]) VALUES ('Medium (2)');
INSERT INTO [Template_Risk] ([Risk_Name]) VALUES ('Low (1)');

' Lists the functions enabled for the current plan in a searchable grid and launches the one the
' user picks. On load, the embedded workbook is written to disk, the Menu_List table in
' Prisarex.mdb is dropped and rebuilt from its eCAAT sheet, and the rows for the plan chosen by
' Load_Functions_Query are bound to DGVResults1. The three text boxes query the table again and
' filter the first copy kept in ds. Double-click and Run read the Menu and Function cells of the
' selected row and pass them to Open_Form_Based_on_Function_Name, which closes this form and calls
' the matching GlobalFunctions routine. Option Compare Text makes every string comparison by
' operator in this file case-insensitive, including that dispatch and the plan check.
Option Compare Text

Imports System.Data.OleDb
Imports System.IO

Public Class Frm_eLambda_FunctionsList
    ''' <summary>
    ''' Receives a copy of the fetched table on load and on each keystroke in the search boxes. A
    ''' table added without a name gets a generated one, so the copies pile up behind index 0. The
    ''' filter handlers always filter index 0, which is the copy from the earliest successful add,
    ''' normally the one made by Load_Events.
    ''' </summary>
    Dim ds As New DataSet
    Dim ModuleName As String = Nothing
    ''' <summary>
    ''' Holds the balloon shown by the last right-click, so that the next right-click and FormClosed
    ''' can dispose it.
    ''' </summary>
    Dim CellToolTip As ToolTip = Nothing

    ''' <summary>
    ''' Imports the menu sheet before reading Menu_List, because Load_Events queries the table that
    ''' the import rebuilds. If either call throws, the pair is run once more inside the Catch, and
    ''' a second failure there is not caught.
    ''' </summary>
    Private Sub Frm_eLambda_FunctionsList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        GlobalVariable1.EndPrb()
        Try
            Read_From_Directory_and_create_Table()
            Load_Events()
        Catch ex As Exception
            Read_From_Directory_and_create_Table()
            Load_Events()
        End Try

        Txt_FunctionName.Focus()
        GlobalVariable1.EndProgressBar()
    End Sub
    ''' <summary>
    ''' Runs on every cell paint, so the filter extender's text stays hidden after each redraw of
    ''' the grid.
    ''' </summary>
    Private Sub DGVResults1_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DGVResults1.CellPainting
        DataGridFilterExtender1.FilterTextVisible = False
    End Sub

    ''' <summary>
    ''' Reattaches the filter extender after each binding. The loaders and text handlers detach it
    ''' before they change DataSource, so it is connected again only once the new rows are bound.
    ''' </summary>
    Private Sub DGVResults1_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DGVResults1.DataBindingComplete
        DataGridFilterExtender1.DataGridView = DGVResults1
    End Sub

    ''' <summary>
    ''' Rebuilds Menu_List from the workbook embedded in resources in three steps: extract the file,
    ''' drop the old table, then copy the sheet into the database with one SELECT INTO. Every
    ''' failure is swallowed, and the extracted workbook is deleted on both the success and failure
    ''' paths.
    ''' </summary>
    Private Sub Read_From_Directory_and_create_Table()
        Try
            Dim cnnExcelfile As OleDbConnection

            Try

                Try
                    ' Deleting first and then testing for existence means a fresh copy is written
                    ' from resources on each load, so the import reads the resource's content
                    ' rather than a file left from an earlier run.
                    File.Delete(GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx")

                    If Not File.Exists(GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx") Then
                        GlobalFunctions.SavefromResources(GlobalVariable1.pfFolderPath + "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx", My.Resources.WinCAAT_Menu_List)
                    End If
                Catch ex As Exception
                    ' On any failure the delete and the write are tried once more without the
                    ' existence test. If that also throws, the empty outer Catch swallows it and
                    ' the import below runs against whatever file exists.
                    File.Delete(GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx")
                    GlobalFunctions.SavefromResources(GlobalVariable1.pfFolderPath + "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx", My.Resources.WinCAAT_Menu_List)

                End Try

            Catch ex As Exception

            End Try

            Try
                ' SELECT INTO cannot write into an existing table, so Menu_List is dropped first.
                ' When the table is absent the drop throws, and that error is ignored.
                Drop_Table_Menu_List()
            Catch ex As Exception

            End Try
            ' HDR=Yes makes the sheet's first row supply the column names used in the SELECT. This
            ' path is fixed, while the file is written under pfFolderPath, so the import finds the
            ' extracted copy only when pfFolderPath resolves to C:\ProgramData.
            cnnExcelfile = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx;Extended Properties=""Excel 12.0;HDR=Yes;""")
            Using cnnExcelfile
                Using cmd As New OleDbCommand

                    cmd.Connection = cnnExcelfile
                    'FOR Excel 12.0
                    cmd.CommandText = "Select [ID],[Panel],[Menu],[Function],[Plan],[Status],[ToolTip] Into [MS Access;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[Menu_List] " &
                        "from [eCAAT$] "
                    If cnnExcelfile.State = ConnectionState.Open Then cnnExcelfile.Close()
                    cnnExcelfile.Open()
                    ' One statement reads through the Excel connection and writes into Prisarex.mdb
                    ' through the bracketed MS Access target. The sheet must carry columns ID to
                    ' ToolTip under exactly those names.
                    cmd.ExecuteNonQuery()

                End Using
            End Using
            ' Once the rows are in Prisarex.mdb the workbook is no longer needed and is removed
            ' here. The Catch below removes it too when any step fails.
            File.Delete(GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx")
        Catch ex As Exception
            File.Delete(GlobalVariable1.pfFolderPath & "\PRISAREX\eCAAT\WinCAAT_Menu_List.xlsx")
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the plan's enabled rows, binds them directly to the grid and stores a copy in ds for
    ''' the filter handlers. A failure is written only to the console and leaves the grid empty. The
    ''' Finally block closes the connection on both paths.
    ''' </summary>
    Public Sub Load_Events()
        ' Detaching the filter extender before rebinding keeps it off the old data;
        ' DataBindingComplete attaches it again.
        DataGridFilterExtender1.DataGridView = Nothing
        Dim Query As String

        Me.Cursor = Cursors.Default
        Dim dataset1 As New DataTable
        Dim olecmd_TB As New OleDbCommand
        Dim olecnn_TB As OleDbConnection

        olecnn_TB = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Try

            olecnn_TB.Open()

            Query = Nothing
            'QUERY TO LOAD THE EVENTS 
            Query = Load_Functions_Query()


            ' The query text comes only from Load_Functions_Query and contains no user input; the
            ' search boxes filter in memory instead.
            Dim dataadapter1 As New OleDbDataAdapter(Query, olecnn_TB)

            dataadapter1.Fill(dataset1)
            DGVResults1.DataSource = dataset1
            Try
                ' The copy goes into ds rather than dataset1 itself, so ds.Tables(0) is a separate
                ' snapshot whose DefaultView filter does not affect the table bound here. A
                ' failure to add is ignored.
                ds.Tables.Add(dataset1.Copy)
            Catch ex As Exception

            End Try


            ' These columns exist only when the fill produced them, so the Try keeps a missing
            ' column from aborting the load. ToolTip is hidden but stays bound, because the
            ' right-click handler reads it as cell 3.
            Try
                DGVResults1.Columns("Panel").Width = 100
                DGVResults1.Columns("Menu").Width = 150
                DGVResults1.Columns("Function").Width = 360
                DGVResults1.Columns("ToolTip").Visible = False
            Catch ex As Exception

            End Try
            olecnn_TB.Close()

        Catch ex As Exception
            Console.WriteLine(ex.Message)

        Finally
            olecnn_TB.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Picks the plan from the global status string. Under Option Compare Text, 'True' and 'TRUE'
    ''' both select ECP-eLambda rows; any other value, Nothing included, selects eLambda. Only rows
    ''' with status 1 are returned, ordered by ID so the grid keeps the sheet's order. The column
    ''' order Panel, Menu, Function, ToolTip fixes the cell indexes 1, 2 and 3 that the click and
    ''' tooltip handlers rely on.
    ''' </summary>
    Private Function Load_Functions_Query() As String
        Dim Query As String = Nothing
        If GlobalVariable1.ECP_eLambda_Status = "True" Then
            Query = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List " &
              "where Plan = 'ECP-eLambda' and status = 1 order by ID"
        Else
            Query = "Select [Panel],[Menu],[Function],[ToolTip] from Menu_List " &
            "where Plan = 'eLambda' and status = 1 order by ID"
        End If


        Return Query

    End Function

    ''' <summary>
    ''' Reads Menu (cell 1) and Function (cell 2) from the selected rows; when several rows are
    ''' selected, the last one iterated wins. Trailing spaces are trimmed from the Function value
    ''' before dispatch, which Btn_Run does not do.
    ''' </summary>
    Private Sub DGVResults1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVResults1.CellDoubleClick
        GlobalVariable1.STartProgressBar()
        Dim Form_Name As String = Nothing
        Dim Menu_Name As String = Nothing

        For Each row As DataGridViewRow In DGVResults1.SelectedRows
            Menu_Name = row.Cells(1).Value.ToString
            Form_Name = row.Cells(2).Value.ToString

        Next
        ' In VB a string compared with = Nothing is also true when the string is empty. So the
        ' message appears both when nothing is selected and when the Function cell is blank, since
        ' DBNull.ToString gives an empty string.
        If Form_Name = Nothing Then
            GlobalVariable1.EndProgressBar()
            MessageBox.Show("Please select a function to Run", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Open_Form_Based_on_Function_Name(Form_Name.TrimEnd, Menu_Name)

            GlobalVariable1.EndProgressBar()
        End If
    End Sub


    ''' <summary>
    ''' Uses the same lookup as the double-click, but passes Form_Name untrimmed. A Function value
    ''' with trailing spaces therefore matches no dispatch branch when launched from this button.
    ''' </summary>
    Private Sub Btn_Run_Click(sender As Object, e As EventArgs) Handles Btn_Run.Click
        GlobalVariable1.STartProgressBar()
        Dim Form_Name As String = Nothing
        Dim Menu_Name As String = Nothing
        Dim PanelName As String = Nothing
        For Each row As DataGridViewRow In DGVResults1.SelectedRows
            Menu_Name = row.Cells(1).Value.ToString
            Form_Name = row.Cells(2).Value.ToString

        Next
        If Form_Name = Nothing Then
            GlobalVariable1.EndProgressBar()
            MessageBox.Show("Please select a function to Run", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Open_Form_Based_on_Function_Name(Form_Name, Menu_Name)

            GlobalVariable1.EndProgressBar()

        End If
    End Sub
    ''' <summary>
    ''' Calls the GlobalFunctions routine chosen by the (Function, Menu) pair. The pair is needed
    ''' because the same Function name appears under several menus: 'Aging' with 'Data - Stratify'
    ''' calls Mnu_EC_StratifyAging, with 'Data' it calls Mnu_Aging_Click_new, and with 'Analysis' it
    ''' calls Mnu_AgingAnalysis_Click_New. A pair with no branch does nothing beyond closing the
    ''' form, so each new sheet row needs a branch here with identical text.
    ''' </summary>
    Private Sub Open_Form_Based_on_Function_Name(ByVal Form_Name As String, ByVal Menu_Name As String)


        ' The form closes before the target runs, so the launched routine starts with this list
        ' already gone; after this point only the two arguments are used.
        Me.Close()
        GlobalVariable1.EndProgressBar()

        If Form_Name = "Numeric" And Menu_Name = "Data - Stratify" Then
            GlobalFunctions.Mnu_SatNumericB_Click_new()

        ElseIf Form_Name = "Date" And Menu_Name = "Data - Stratify" Then
            GlobalFunctions.Mnu_SatDateB_Click_new()

        ElseIf Form_Name = "Character" And Menu_Name = "Data - Stratify" Then
            GlobalFunctions.Mnu_SatCharacterB_Click_new()

        ElseIf Form_Name = "KeyField" And Menu_Name = "Data - Stratify" Then
            GlobalFunctions.Mnu_SatKeyfield_Click_new()

        ElseIf Form_Name = "Aging" And Menu_Name = "Data - Stratify" Then
            GlobalFunctions.Mnu_EC_StratifyAging()

        ElseIf Form_Name = "Quick" And Menu_Name = "Data - Summarize" Then
            GlobalFunctions.Mnu_QuickSummarise_Click_new()

        ElseIf Form_Name = "KeyField" And Menu_Name = "Data - Summarize" Then
            GlobalFunctions.Mnu_KeyFiledSummarise_Click_new()

        ElseIf Form_Name = "Count / Sum" And Menu_Name = "Data - Totals" Then
            ' Example: a row with Menu 'Data - Totals' and Function 'Count / Sum' lands here. The
            ' spacing and slashes must equal the sheet text exactly; only letter case may differ.
            GlobalFunctions.Mnu_Count_Click_new()

        ElseIf Form_Name = "Average/ Min. /Max." And Menu_Name = "Data - Totals" Then
            GlobalFunctions.Mnu_Sum_Click_new()

        ElseIf Form_Name = "Cum./Sub Total" And Menu_Name = "Data - Totals" Then
            GlobalFunctions.Mnu_CumulativeTotal_Click_new()
        ElseIf Form_Name = "Quadrants" And Menu_Name = "Data - Classification" Then
            GlobalFunctions.Mnu_EC_Classification_Quadrants()

        ElseIf Form_Name = "Percentiles" And Menu_Name = "Data - Classification" Then
            GlobalFunctions.Mnu_Percentile_Click_new()

        ElseIf Form_Name = "Clusters" And Menu_Name = "Data - Classification" Then
            GlobalFunctions.Mnu_Data_Cluster_Click_new()

        ElseIf Form_Name = "Patterns" And Menu_Name = "Data - Classification" Then
            GlobalFunctions.Mnu_Pattern_Click_new()

        ElseIf Form_Name = "Classify" And Menu_Name = "Data" Then
            GlobalFunctions.Profile_Data_Classify_Btn_Click_new()

        ElseIf Form_Name = "Group By" And Menu_Name = "Data" Then
            GlobalFunctions.Profile_Data_GroupBy_Btn_Click()

        ElseIf Form_Name = "Add Remarks4Condition" And Menu_Name = "Data" Then
            GlobalFunctions.Mnu_EC_AddRemarks4Condition()


        ElseIf Form_Name = "Aging" And Menu_Name = "Data" Then
            GlobalFunctions.Mnu_Aging_Click_new()

        ElseIf Form_Name = "Top / Last X" And Menu_Name = "Data" Then
            GlobalFunctions.Mnu_TopToLastXRecords_Click_new()

        ElseIf Form_Name = "Column Statistics" And Menu_Name = "Details" Then
            GlobalFunctions.Mnu_Statistics_Click_new()

        ElseIf Form_Name = "-ve / Unique Numbers" And Menu_Name = "Details - Highlight" Then
            GlobalFunctions.HighlightNegValue()

        ElseIf Form_Name = "Specific Value(s)" And Menu_Name = "Details - Highlight" Then
            GlobalFunctions.HighlightSpecificValue()

        ElseIf Form_Name = "Function Errors" And Menu_Name = "Details - Highlight" Then
            GlobalFunctions.FunctionError()
        ElseIf Form_Name = "Inconsistent Formula (s)" And Menu_Name = "Details - Highlight" Then
            GlobalFunctions.Mnu_EC_HL_InconsistentFormula()
        ElseIf Form_Name = "Inconsistent Date Format" And Menu_Name = "Details - Highlight" Then
            GlobalFunctions.Mnu_EC_HL_InconsistentDateFormat()

        ElseIf Form_Name = "Inconsistent Data Format" And Menu_Name = "Details - Highlight" Then
            GlobalFunctions.Mnu_EC_HL_InconsistentDataFormat()
        ElseIf Form_Name = "Cells with Space(s)" And Menu_Name = "Details - Highlight" Then
            GlobalFunctions.HighlightInvisibleCells()

        ElseIf Form_Name = "Identify Duplicates" And Menu_Name = "Identify - Duplicates" Then
            GlobalFunctions.Mnu_DuplicateIdentify_Click_New()

        ElseIf Form_Name = "Identify Uniques" And Menu_Name = "Identify - Duplicates" Then
            GlobalFunctions.Mnu_DuplicateUnique_Click_New()

        ElseIf Form_Name = "Remove Duplicates" And Menu_Name = "Identify - Duplicates" Then
            GlobalFunctions.Mnu_DuplicateRemove_Click_New()

        ElseIf Form_Name = "Same Same Different" And Menu_Name = "Identify - Duplicates" Then
            GlobalFunctions.Mnu_SameSameSimilarity_Click_New()

        ElseIf Form_Name = "In Same Row" And Menu_Name = "Identify - Duplicates" Then
            GlobalFunctions.Mnu_IdentifyDuplicatesRows_Click_New()

        ElseIf Form_Name = "Numeric" And Menu_Name = "Identify - Gaps" Then
            GlobalFunctions.Mnu_GapsNumericB_Click_New()

        ElseIf Form_Name = "Date" And Menu_Name = "Identify - Gaps" Then
            GlobalFunctions.Mnu_GapsDateB_Click_New()

        ElseIf Form_Name = "Character" And Menu_Name = "Identify - Gaps" Then
            GlobalFunctions.Mnu_GapsCharacterB_Click_New()

        ElseIf Form_Name = "By Mask" And Menu_Name = "Identify - Outliers" Then
            GlobalFunctions.Mnu_OutMask_Click_New()

        ElseIf Form_Name = "By Bounds" And Menu_Name = "Identify - Outliers" Then
            GlobalFunctions.Mnu_OutofBounds_Click_New()

        ElseIf Form_Name = "By Numbers" And Menu_Name = "Identify - Outliers" Then
            GlobalFunctions.Mnu_Outliers_Click_New()

        ElseIf Form_Name = "Format" And Menu_Name = "Identify" Then
            GlobalFunctions.Mnu_FormattingCharacter_Click_New()

        ElseIf Form_Name = "Mandatory Data" And Menu_Name = "Identify" Then
            GlobalFunctions.Mnu_MandatoryData()

        ElseIf Form_Name = "Date Sequence" And Menu_Name = "Changes" Then
            GlobalFunctions.Mnu_DateDiffB_Click_New()

        ElseIf Form_Name = "Numeric Sequence" And Menu_Name = "Changes" Then
            GlobalFunctions.Mnu_SequenceB_Click_New()

        ElseIf Form_Name = "Arrange" And Menu_Name = "Fuzzy Match" Then
            GlobalFunctions.Mnu_Arrange_Click_New()

        ElseIf Form_Name = "Near" And Menu_Name = "Fuzzy Match" Then
            GlobalFunctions.Mnu_Near_Click_New()

        ElseIf Form_Name = "Normalize" And Menu_Name = "Fuzzy Match" Then
            GlobalFunctions.Mnu_Normalize_Click_New()

        ElseIf Form_Name = "Similar" And Menu_Name = "Fuzzy Match" Then
            GlobalFunctions.Mnu_Similar_Click_New()

        ElseIf Form_Name = "Soundex / SoundsLike" And Menu_Name = "Fuzzy Match" Then
            GlobalFunctions.Mnu_Soundex_SoundsLike_Click_New()

        ElseIf Form_Name = "By Group" And Menu_Name = "Split Sheet" Then
            GlobalFunctions.Mnu_SplitSheetByGroup_Click_New()

        ElseIf Form_Name = "By Date" And Menu_Name = "Split Sheet" Then
            GlobalFunctions.Mnu_SplitSheetByDate_Click_New()
        ElseIf Form_Name = "By Segment" And Menu_Name = "Split Sheet" Then
            GlobalFunctions.Mnu_SplitSegment_Click_New()
        ElseIf Form_Name = "By Value(s)" And Menu_Name = "Split Sheet" Then
            GlobalFunctions.Mnu_SplitByValues_Click_New()

        ElseIf Form_Name = "By Delimiter" And Menu_Name = "Split Sheet" Then
            GlobalFunctions.Mnu_EC_ByDelimiters()
        ElseIf Form_Name = "By Date/Time" And Menu_Name = "Split Sheet" Then
            GlobalFunctions.Mnu_EC_ByDateTime()
        ElseIf Form_Name = "By Columns" And Menu_Name = "Split Sheet" Then
            GlobalFunctions.Mnu_EC_ByColumns()

        ElseIf Form_Name = "Quadrant" And Menu_Name = "Analysis - Classifier" Then
            GlobalFunctions.Mnu_PatternAnalysis_Click_New()

        ElseIf Form_Name = "Percentile" And Menu_Name = "Analysis - Classifier" Then
            GlobalFunctions.Mnu_Perc_Analysis_Click_New()

        ElseIf Form_Name = "Cluster" And Menu_Name = "Analysis - Classifier" Then
            GlobalFunctions.Mnu_ClusterAnalysis_Click_New()

        ElseIf Form_Name = "Pattern" And Menu_Name = "Analysis - Classifier" Then
            GlobalFunctions.Mnu_Pattern_Analysis_Click_New()

        ElseIf Form_Name = "Numeric" And Menu_Name = "Analysis - Stratum" Then
            GlobalFunctions.Mnu_NumericAnalysis_Click_New()

        ElseIf Form_Name = "Date" And Menu_Name = "Analysis - Stratum" Then
            GlobalFunctions.Mnu_DateAnalysis_Click_New()

        ElseIf Form_Name = "Character" And Menu_Name = "Analysis - Stratum" Then
            GlobalFunctions.Mnu_CharAnalysis_Click_New()

        ElseIf Form_Name = "By Columns" And Menu_Name = "Analysis - Comparative" Then
            GlobalFunctions.Compare_Mnu_ByColumns()

        ElseIf Form_Name = "By Strata" And Menu_Name = "Analysis - Comparative" Then
            GlobalFunctions.Compare_Mnu_ByStrata()

        ElseIf Form_Name = "By Period" And Menu_Name = "Analysis - Comparative" Then
            GlobalFunctions.Compare_Mnu_ByPeriod()

        ElseIf Form_Name = "MIS" And Menu_Name = "Analysis - 3D Reports" Then
            GlobalFunctions.ThreeDReport_MIS()

        ElseIf Form_Name = "Stratify Numeric" And Menu_Name = "Analysis - 3D Reports" Then
            GlobalFunctions.ThreeDReport_StratifyNumeric()

        ElseIf Form_Name = "Stratify Character" And Menu_Name = "Analysis - 3D Reports" Then
            GlobalFunctions.ThreeDReport_StratifyCharacter()

        ElseIf Form_Name = "Stratify Aging" And Menu_Name = "Analysis - 3D Reports" Then
            GlobalFunctions.ThreeDReport_StratifyAging()

        ElseIf Form_Name = "Aging" And Menu_Name = "Analysis - 3D Reports" Then
            GlobalFunctions.ThreeDReport_Aging()

        ElseIf Form_Name = "MIS" And Menu_Name = "Analysis" Then
            GlobalFunctions.Mnu_MisB_Click_New()

        ElseIf Form_Name = "Pareto" And Menu_Name = "Analysis" Then
            GlobalFunctions.Mnu_ParatoAnalysis_Click_New()

        ElseIf Form_Name = "ABC" And Menu_Name = "Analysis" Then
            GlobalFunctions.Mnu_ABCAnalysis_Click_New()

        ElseIf Form_Name = "ABCD" And Menu_Name = "Analysis" Then
            GlobalFunctions.Mnu_ABCD_Analysis_Click_New()

        ElseIf Form_Name = "Aging" And Menu_Name = "Analysis" Then
            GlobalFunctions.Mnu_AgingAnalysis_Click_New()

        ElseIf Form_Name = "Day Of Week" And Menu_Name = "Analysis" Then
            GlobalFunctions.Mnu_DayOfWeekAnalysis_Click_New()

        ElseIf Form_Name = "Quarterly" And Menu_Name = "Analysis" Then
            GlobalFunctions.Mnu_QuarterlyAnalysis_Click_New()

        ElseIf Form_Name = "Relative Size Factor" And Menu_Name = "Analysis" Then
            GlobalFunctions.Mnu_RSF_Click_New()
        ElseIf Form_Name = "Max. Variance Factor" And Menu_Name = "Analysis" Then
            GlobalFunctions.Mnu_MVF_Click_New()

        ElseIf Form_Name = "Compute & Compare" And Menu_Name = "Analysis" Then
            GlobalFunctions.Mnu_Compute_Compare()

        ElseIf Form_Name = "Numeric" And Menu_Name = "Query" Then
            GlobalFunctions.Mnu_NumberAnalysis_Click_New()


        ElseIf Form_Name = "Character" And Menu_Name = "Query" Then
            GlobalFunctions.Mnu_CharacterAnalysis_Click_New()

        ElseIf Form_Name = "Exceptions" And Menu_Name = "Query" Then
            GlobalFunctions.Mnu_ExceptionalReport_Click_New()

        ElseIf Form_Name = "List To Find" And Menu_Name = "Query" Then
            GlobalFunctions.Mnu_ListToFind_Click_New()

        ElseIf Form_Name = "List To Delete" And Menu_Name = "Query" Then
            GlobalFunctions.Mnu_EC_ListToDelete()

        ElseIf Form_Name = "Verify Numbers" And Menu_Name = "Query" Then
            GlobalFunctions.Mnu_NumberChecker_Click()

        ElseIf Form_Name = "Dynamic Query" And Menu_Name = "Query" Then
            GlobalFunctions.Mnu_QueryByValues_Click_New()

        ElseIf Form_Name = "Benford's Law" And Menu_Name = "Statistics" Then
            GlobalFunctions.Mnu_BenfordsLaw_Click_New()

        ElseIf Form_Name = "Date" And Menu_Name = "Relate - Validate" Then
            GlobalFunctions.Mnu_EC_ValidateDate()

        ElseIf Form_Name = "Totals" And Menu_Name = "Relate - Validate" Then
            GlobalFunctions.Mnu_EC_ValidateTotals()

        ElseIf Form_Name = "Duplicates" And Menu_Name = "Relate - Validate" Then
            GlobalFunctions.Mnu_EC_ValidateDuplicates()

        ElseIf Form_Name = "Validate Patterns" And Menu_Name = "Templates" Then
            GlobalFunctions.Mnu_PANValidation_Click_New()

        ElseIf Form_Name = "Validate GSTIN" And Menu_Name = "Templates" Then
            GlobalFunctions.Mnu_ValidateGSTIN_Click_New()
        ElseIf Form_Name = "Validate Email Ids" And Menu_Name = "Templates" Then
            GlobalFunctions.Mnu_Validate_EmailIds()
        ElseIf Form_Name = "Validate Domain" And Menu_Name = "Templates" Then
            GlobalFunctions.Mnu_Validate_Domains()

        ElseIf Form_Name = "Luhn Algorithm" And Menu_Name = "Templates" Then
            GlobalFunctions.Mnu_LuhnAlgorithm_Click_New()

        ElseIf Form_Name = "Existence Check" And Menu_Name = "Templates" Then
            GlobalFunctions.Mnu_EC_ExistenceCheck()

        ElseIf Form_Name = "Analytical Review" And Menu_Name = "Templates" Then
            GlobalFunctions.Mnu_AnalyticalReview_Click_New()

        ElseIf Form_Name = "Back-Dated Entries" And Menu_Name = "Templates" Then
            GlobalFunctions.Mnu_EC_BackDatedEntires()

        ElseIf Form_Name = "Debit and Credit Column" And Menu_Name = "Templates" Then
            GlobalFunctions.Mnu_DebitCredit_Click_New()

        ElseIf Form_Name = "Compute Age" And Menu_Name = "Templates" Then
            GlobalFunctions.ComputeAge()
        End If

    End Sub
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Frm_eLambda_FunctionsList_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' CellToolTip stays Nothing until the first right-click, so the test also covers a form
        ' that never showed a description.
        If CellToolTip IsNot Nothing Then CellToolTip.Dispose()
    End Sub

    ''' <summary>
    ''' Throws when Menu_List does not exist, and its only caller ignores that. The Using block
    ''' disposes the connection even when the drop fails.
    ''' </summary>
    Private Sub Drop_Table_Menu_List()

        Dim Query As String = Nothing

        Using olecnn_TB As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            olecnn_TB.Open()

            Query = Nothing
            Query = "Drop Table [Menu_List]"

            Using olecmd_Tb As New OleDbCommand(Query, olecnn_TB)
                olecmd_Tb.ExecuteNonQuery()
            End Using


            olecnn_TB.Close()
        End Using


    End Sub

    Private Sub DGVResults1_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DGVResults1.CellFormatting
        Try
            ' Comparison binds tighter than Not, so this reads "not the header row, and the column
            ' is Function (index 2)". The hint is set again on every formatting pass.
            If Not e.RowIndex = -1 And e.ColumnIndex = 2 Then
                Dim cell As DataGridViewCell = DGVResults1.Rows(e.RowIndex).Cells(e.ColumnIndex)
                cell.ToolTipText = "Right click to view the description."
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this handles CellMouseUp: only a right-button release on a Function cell
    ''' shows the description. The previous balloon is disposed first so at most one instance is
    ''' held, and the new one is stored for FormClosed to dispose.
    ''' </summary>
    Private Sub DGVResults1_CellMouseEnter(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles DGVResults1.CellMouseUp
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                If Not e.RowIndex = -1 And e.ColumnIndex = 2 Then
                    ''Code To Display Tooltip
                    If CellToolTip IsNot Nothing Then CellToolTip.Dispose()
                    Dim ToolTip1 As New ToolTip()
                    CellToolTip = ToolTip1
                    ToolTip1.SetToolTip(Panel1, "")
                    ToolTip1.UseFading = True
                    ToolTip1.UseAnimation = True
                    ToolTip1.IsBalloon = True
                    ToolTip1.ShowAlways = True

                    ' Set up the delays for the ToolTip.
                    ToolTip1.AutoPopDelay = 1000
                    ToolTip1.InitialDelay = 500
                    ToolTip1.ReshowDelay = 1000

                    ' The balloon is anchored at the cell's top-left corner and moved 30 pixels up
                    ' so it sits above the row. The point is taken in grid coordinates but passed
                    ' with Panel1 as the window.
                    Dim cellRectangle As Rectangle =
                    DGVResults1.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
                    Dim e_Location As Point = cellRectangle.Location
                    e_Location.Offset(0, -30)

                    ' Cell 3 is the hidden ToolTip column from the query; Show with a duration
                    ' hides the balloon after 3000 ms.
                    ToolTip1.Show(DGVResults1.Rows(e.RowIndex).Cells(3).Value, Panel1, e_Location, 3000)

                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    Private Sub DGVResults1_CellMouseLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DGVResults1.CellMouseLeave
        ' Works on a new ToolTip that is disposed at once, not on CellToolTip.
        Using ToolTip1 As New ToolTip()
            ToolTip1.SetToolTip(Panel1, "")
        End Using
    End Sub

    ''' <summary>
    ''' Queries the database again on each keystroke, appends another copy to ds, then filters
    ''' ds.Tables(0). The three text handlers share that one DefaultView and each sets RowFilter
    ''' outright, so only the box edited last filters the grid; the other two boxes' text no longer
    ''' applies.
    ''' </summary>
    Private Sub Txt_PanelName_TextChanged(sender As Object, e As EventArgs) Handles Txt_PanelName.TextChanged
        Try
            DataGridFilterExtender1.DataGridView = Nothing
            DGVResults1.DataSource = Nothing
            Dim Query As String

            Me.Cursor = Cursors.Default
            Dim dataset1 As New DataTable
            Dim olecmd_TB As New OleDbCommand
            Dim olecnn_TB As OleDbConnection

            olecnn_TB = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Try

                olecnn_TB.Open()

                Query = Nothing
                'QUERY TO LOAD THE EVENTS 
                Query = Load_Functions_Query()


                Dim dataadapter1 As New OleDbDataAdapter(Query, olecnn_TB)

                ' dataset1 is not bound here; only ds.Tables(0) is. The grid therefore shows the
                ' snapshot at index 0 even though fresh rows were just fetched.
                dataadapter1.Fill(dataset1)

                Try
                    ds.Tables.Add(dataset1.Copy)
                    ' Single quotes are doubled to keep the literal intact: O'Neil becomes Panel
                    ' like '%O''Neil%'. The characters [ ] * % are put in brackets so that they
                    ' match as typed, as Search and Run does: 50% becomes '%50[%]%'. An empty box
                    ' gives '%%', which lists every row with a Panel value. Matching is
                    ' case-insensitive by the DataTable default.
                    ds.Tables(0).DefaultView.RowFilter = "Panel like '" + "%" + Frm_Search_and_Run_eCAAT_BI_TS.EscapeFilterValue(Txt_PanelName.Text) + "%" + "'"
                    DGVResults1.DataSource = ds.Tables(0).DefaultView
                Catch ex As Exception
                    ' If the filter cannot be applied, it is cleared and the whole snapshot is
                    ' shown instead of an empty grid.
                    ds.Tables(0).DefaultView.RowFilter = ""
                    DGVResults1.DataSource = ds.Tables(0).DefaultView
                End Try


                Try
                    DGVResults1.Columns("Panel").Width = 100
                    DGVResults1.Columns("Menu").Width = 150
                    DGVResults1.Columns("Function").Width = 360
                    DGVResults1.Columns("ToolTip").Visible = False
                Catch ex As Exception

                End Try
                olecnn_TB.Close()

            Catch ex As Exception
                Console.WriteLine(ex.Message)

            Finally
                olecnn_TB.Close()
            End Try

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Follows the same flow as the Panel box but filters on Menu and has no outer Try. Typing
    ''' 'data - s' gives Menu like '%data - s%', which keeps both 'Data - Stratify' and 'Data -
    ''' Summarize'.
    ''' </summary>
    Private Sub Txt_MenuName_TextChanged(sender As Object, e As EventArgs) Handles Txt_MenuName.TextChanged


        DataGridFilterExtender1.DataGridView = Nothing
        DGVResults1.DataSource = Nothing
        Dim Query As String

        Me.Cursor = Cursors.Default
        Dim dataset1 As New DataTable
        Dim olecmd_TB As New OleDbCommand
        Dim olecnn_TB As OleDbConnection

        olecnn_TB = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Try

            olecnn_TB.Open()

            Query = Nothing
            'QUERY TO LOAD THE EVENTS 
            Query = Load_Functions_Query()


            Dim dataadapter1 As New OleDbDataAdapter(Query, olecnn_TB)

            dataadapter1.Fill(dataset1)

            Try
                ds.Tables.Add(dataset1.Copy)
                ' Text typed here replaces any Panel or Function filter already set on the shared
                ' view.
                ds.Tables(0).DefaultView.RowFilter = "Menu like '" + "%" + Frm_Search_and_Run_eCAAT_BI_TS.EscapeFilterValue(Txt_MenuName.Text) + "%" + "'"
                DGVResults1.DataSource = ds.Tables(0).DefaultView
            Catch ex As Exception
                ds.Tables(0).DefaultView.RowFilter = ""
                DGVResults1.DataSource = ds.Tables(0).DefaultView
            End Try


            Try
                DGVResults1.Columns("Panel").Width = 100
                DGVResults1.Columns("Menu").Width = 150
                DGVResults1.Columns("Function").Width = 360
                DGVResults1.Columns("ToolTip").Visible = False
            Catch ex As Exception

            End Try
            olecnn_TB.Close()

        Catch ex As Exception
            Console.WriteLine(ex.Message)

        Finally
            olecnn_TB.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Filters on Function. Load puts focus in this box, so typing starts here. Typing 'sum' keeps
    ''' every row whose Function contains it in any case, such as 'Count / Sum'.
    ''' </summary>
    Private Sub Txt_FunctionName_TextChanged(sender As Object, e As EventArgs) Handles Txt_FunctionName.TextChanged


        DataGridFilterExtender1.DataGridView = Nothing
        DGVResults1.DataSource = Nothing
        Dim Query As String

        Me.Cursor = Cursors.Default
        Dim dataset1 As New DataTable
        Dim olecmd_TB As New OleDbCommand
        Dim olecnn_TB As OleDbConnection

        olecnn_TB = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Try

            olecnn_TB.Open()

            Query = Nothing
            'QUERY TO LOAD THE EVENTS 
            Query = Load_Functions_Query()


            Dim dataadapter1 As New OleDbDataAdapter(Query, olecnn_TB)

            dataadapter1.Fill(dataset1)

            Try
                ds.Tables.Add(dataset1.Copy)
                ds.Tables(0).DefaultView.RowFilter = "Function like '" + "%" + Frm_Search_and_Run_eCAAT_BI_TS.EscapeFilterValue(Txt_FunctionName.Text) + "%" + "'"
                DGVResults1.DataSource = ds.Tables(0).DefaultView
            Catch ex As Exception
                ' As in the other two handlers, a filter that fails falls back to the full
                ' snapshot at index 0.
                ds.Tables(0).DefaultView.RowFilter = ""
                DGVResults1.DataSource = ds.Tables(0).DefaultView
            End Try


            Try
                DGVResults1.Columns("Panel").Width = 100
                DGVResults1.Columns("Menu").Width = 150
                DGVResults1.Columns("Function").Width = 360
                ' ToolTip is hidden again because the rebind recreated it visible, and the
                ' right-click handler still reads it by index 3.
                DGVResults1.Columns("ToolTip").Visible = False
            Catch ex As Exception

            End Try
            olecnn_TB.Close()

        Catch ex As Exception
            Console.WriteLine(ex.Message)

        Finally
            olecnn_TB.Close()
        End Try
    End Sub


End Class

Partial Public Class GlobalVariable1
    Public Shared Property IsitForSampling As Boolean
    Public Shared Temp_ID As Integer
    Public Shared ParetoPercentage As Double
    Public Shared CelValue, CelValue1 As Object
    Public Shared temp_CompressedFilename As String
    Public Shared temp_function_Log As String
    Public Shared TempName As String
    Public Shared Temp_Visible_SamplingButton As Integer
    Public Shared temp_Edit_Template As Boolean
    Public Shared temp_row_Index As Integer
    Public Shared gCurrentFileName As String ' Added for zip export
    Public Shared T_ID As String
    Public Shared AID As String
    Public Shared Test_ID As String

    ''' <summary>
    ''' Every name in this list is typed Object, because in Visual Basic one trailing As clause
    ''' applies to all names before it; the same holds for the String and Integer lists below.
    ''' </summary>
    Public Shared ACond, ACond1, AItem, AItem1, AItem2, AItem3, AItem4, AItem5, AItem6, AItem7, AItem8, AItem9, AItem10, AItem11, AItem12, AItem13, AItem_Console As Object
    'Used for sample generation(Attribute 
    Public Shared pfFolderPath, myVersion, LatestVersion, gLicCLient, gLicSerial, gLicNoofDays As String ' Added to get pf Folder Path,version,Licence details for Version PopUp 
    Public Shared eCAATPath As String
    '=====VARIABLES DECLARED FOR SAVING EXCEL FORMAT FOR SAMPLING
    Public Shared rowrange, listindex As Integer
    Public Shared gReHelpPath, gReHelpFile, gReHelpFile_BI, gReHelpFile_TS, TCAAT_gReHelpFile, sCAAT_gReHelpFile, Auto_sCAAT_gReHelpFile, gReHelpFile_eCPro, gReHelpFile_TCPro, gReHelpFile_AutoeCPro, gReHelpFile_AutoTCPro, eCTgReHelpFile, TCTgReHelpFile, GSTCAAT_gReHelpFile As String
    Public Shared gSelDBFormat As String
    Public Shared MaxForecast As Integer ' Added to get no of forecast data for Exponential function 
    ''' <summary>
    ''' Long holds counts beyond the Integer range.
    ''' </summary>
    Public Shared CountNo As Long 'Added to Get Total Count for the Record
    Public Shared gDGVcurrentValueGroupBy As String
    ''' <summary>
    ''' Handles clauses on this field attach to whatever HelpProvider is assigned to it, and it
    ''' stays Nothing until one is.
    ''' </summary>
    Friend Shared WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider

    Public Shared FrmResultDataSet As DataSet 'Added to bind the results of ssd
    Public Shared SamplingDataAdapter As DataTable
    ''' <summary>
    ''' Both stay Nothing until assigned, and are shared by every screen.
    ''' </summary>
    Public Shared ResultRecordSet, ResultDrillDownRecordSet As ADODB.Recordset
    Public Shared gOptionsMainGrid_Case, SoftCAAT_AnalyticalFunctions As String
    Public Shared New_SerialNo_Enable_Plans_For_Activation As String
    Public Shared Login_Check_WPPS As String
    Public Shared Original_Global_WPPS_For_Activation As String
    Public Shared setabname As String
    Public Shared resultqry As Object
    Public Shared DrilFileName, DrilFunctionName, DrilColName As String
    Public Shared DrilValue As Object
    Public Shared gpAnalytiCalFilterLevel As Integer
    Public Shared gmax As String
    Public Shared minval As String
    Public Shared maxval As String
    Public Shared gReMinVal, gReIncrVal, gReActualcond, gReRngFrom, gReRngTo As String
    Public Shared gReTblNo, gCurrentFileNo, gCFTotalRows, gCFSelRows As Integer
    Public Shared dummy As String
    Public Shared gReCondtoDisp As String
    Public Shared gReintFld As String
    Public Shared gTopSummaryChk As String
    Public Shared gReGroupCmd As String
    Public Shared gReComma As String
    Public Shared gCFTopLastOptions As String
    Public Shared GFName As String ' Added for dynamic group by
    Public Shared Pareto_FldSum As Double

    Public Shared gReSSDSel As String 'Added for strati sampling defn 10523 
    ''' <summary>
    ''' Private, but still visible to the other parts of this partial class.
    ''' </summary>
    Private Shared SQLDr As SqlClient.SqlDataReader
    Private Shared QryString As String
    Public Shared TallyRequest As Net.WebRequest

    ' Takes the charts built by earlier calls out of a result form's chart pane, so the new chart is the one shown.
    ' Their titles are detached first, so a title the forms share can be added to the new chart.
    Friend Shared Sub RemovePanel2Charts(panel As Control)
        For i As Integer = panel.Controls.Count - 1 To 0 Step -1
            Dim oldChart = TryCast(panel.Controls(i), System.Windows.Forms.DataVisualization.Charting.Chart)
            If oldChart IsNot Nothing Then
                oldChart.Titles.Clear()
                panel.Controls.RemoveAt(i)
                oldChart.Dispose()
            End If
        Next
    End Sub

    ' True when the active workbook already has a sheet of this name. Excel compares sheet names
    ' without regard to case, so this does too.
    Friend Shared Function SheetExists(ByVal Name As String) As Boolean
        For Each Sht As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Sheets
            If StrComp(Sht.Name, Name, CompareMethod.Text) = 0 Then Return True
        Next
        Return False
    End Function

    ' Row count of the grid on a result form's selected tab: each rule tab holds its own grid, so a header
    ' click's statistics scan that grid's rows, whichever tab it is.
    Friend Shared Function SelectedGridRowCount(ByVal tabs As TabControl) As Integer
        For Each grid As DataGridView In tabs.SelectedTab.Controls.OfType(Of DataGridView)()
            Return grid.RowCount
        Next
        Return 0
    End Function

End Class

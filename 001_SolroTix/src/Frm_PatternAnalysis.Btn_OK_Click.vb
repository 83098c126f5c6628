' Handles the OK button of the pattern-analysis form, which runs an ABCD analysis over one field
' or two fields. It checks the form's choices, writes them into shared global variables, and
' builds SQL fragments for the condition and the extra display columns. It then calls the
' single-field or two-field analysis routine. In single-field mode it can also filter one of the
' four ABCD result tables and export it for a trendline. Most later steps read globals set earlier
' in the same run, so the order of steps matters; Option Compare Text makes every string
' comparison here, including the "None" and trendline-choice checks, case-insensitive.
Option Compare Text

Imports System.IO
Imports RendaLin_CAAT.ADODB
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports Microsoft.Office.Tools.Excel
Imports System.Net.Mail
Imports System.Management
Imports Wincer_HtmlEditor
Imports System.Data.SqlClient
Imports System.Net.NetworkInformation
Imports WINCER_Tab
Imports System.Timers
Imports System.Windows.Threading
Imports System.Data
Imports System.Object
Imports WincerZipFiles
Imports WINCER_GRD.GRD
Imports System.Windows.Forms
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Web
Imports WINCER_FPS.Wincer_FPS
Imports System.Threading.Tasks
Imports WINCER_PF
Imports WINCER_PF.processThread
Imports Microsoft.Win32.TaskScheduler
Imports Microsoft.Office.Core
Imports System.Security.Permissions
Imports System.Drawing.Drawing2D
Imports System.Net.Http

Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.xml
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Extension
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports WINCER_EJ

Partial Public Class Frm_PatternAnalysis
    Inherits System.Windows.Forms.Form


    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ' When eLambda_Status is the string "True", the whole run goes to
        ' eLambda_ABCDAnalysis_Function. None of the checks or global setup below take place.
        If eLambda_Status = "True" Then
            eLambda_ABCDAnalysis_Function()
            Exit Sub
        End If


        'Saving the last selected fields for the next forms load 
        Try
            ' Remembers the chosen analysis field for the next time the form loads. If nothing is
            ' selected, ToString throws and the empty Catch skips the save.
            GlobalVariable1.SamplingLoadFields.Add(cboAnalysisField.SelectedItem.ToString)
        Catch ex As Exception

        End Try

        ' Clears the shared state from any earlier run before new values are set. The trendline
        ' branch later reads Tables(0) from the four ABCD datasets, so something between here and
        ' there must add a table to them, or the index throws.
        EmptyGlobalVariables()
        gReCondtoDisp = Nothing
        gReActualcond = Nothing
        ErrorProvider1.Clear()
        ABCD_cDs1 = New DataSet
        ABCD_cDs2 = New DataSet
        ABCD_cDs3 = New DataSet
        ABCD_cDs4 = New DataSet


        ' GroupByStatus and ABCDStatistics are kept as the strings "True" and "False", not as
        ' Booleans, so any code reading them must compare text.
        If Chk_GrowthFactor.Checked = True Then
            GroupByStatus = "True"
        ElseIf Chk_GrowthFactor.Checked = False Then
            GroupByStatus = "False"
        End If

        If Rb_ExcelSheet.Checked = True Then


            ' Location and name are needed only for a new workbook. In VB, comparing a string to
            ' Nothing with = is also true for an empty string, so a blank entry is caught as well
            ' as an unset one.
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If

        If Chk_Statistics.Checked = True Then
            ABCDStatistics = "True"
        ElseIf Chk_Statistics.Checked = False Then
            ABCDStatistics = "False"
        End If

        ' The combo boxes play different roles in each mode. In single-field mode the first field
        ' comes from Cbo_AnalysisFld and the second from cboAnalysisField. In two-field mode the
        ' first comes from cboAnalysisField, the second from Cbo_SummaryField, and gReMinVal from
        ' Cbo_AnalysisFld.
        If Rb_SingleFld.Checked = True Then
            gReFirstFld = Cbo_AnalysisFld.SelectedItem.ToString


            gReSecFld = cboAnalysisField.SelectedItem.ToString
        Else
            gReFirstFld = cboAnalysisField.SelectedItem.ToString
            gReSecFld = Cbo_SummaryField.SelectedItem.ToString
            gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString
        End If


        Try
            ' "None" is the placeholder item of the field boxes. Before stopping, the form stays
            ' visible and Excel's cursor is set back to the default pointer.
            If Cbo_AnalysisFld.SelectedItem.ToString = "None" Then


                MessageBox.Show("Please select fields to Perform ABCD Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        Try
            If cboAnalysisField.SelectedItem.ToString = "None" Then


                MessageBox.Show("Please select fields to Perform ABCD Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            ' The summary field is required only in two-field mode.
            If Rb_Sum2Flds.Checked = True Then
                If Cbo_SummaryField.SelectedItem.ToString = "None" Then


                    MessageBox.Show("Please select fields to Perform ABCD Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try


        ' This comparison runs only in two-field mode. Option Compare Text makes it case-insensitive, so
        ' "Amount" and "AMOUNT" count as the same column.
        If Rb_SingleFld.Checked = False AndAlso cboAnalysisField.SelectedItem.ToString = Cbo_SummaryField.SelectedItem.ToString Then
            MessageBox.Show("Analysis and Summary column cannot be the same", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'Change 157
        If Cbo_ABCDRule1.SelectedItem = Nothing Or Cbo_ABCDRule2.SelectedItem = Nothing Or Cbo_ABCDRule3.SelectedItem = Nothing Or Cbo_ABCDRule4.SelectedItem = Nothing Then
            MessageBox.Show("Please select a Rule for Pattern Analysis.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Exit Sub
        End If

        ' Val reads the leading number of each rule item. For example, 70, 20, 10 and 0 add up to
        ' 100 and pass, while 70, 20, 10 and 5 add up to 105 and are refused.
        If Val(Cbo_ABCDRule1.SelectedItem) + Val(Cbo_ABCDRule2.SelectedItem) + Val(Cbo_ABCDRule3.SelectedItem) + Val(Cbo_ABCDRule4.SelectedItem) > 100 Then
            MessageBox.Show("Given Pattern Analysis Rule is More than 100 %", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Exit Sub
        End If

        ' Together with the next two checks, this keeps the rules non-increasing from Rule1 to
        ' Rule4, with equal values allowed. For example, 40-30-20-10 and 40-30-30-0 pass, but
        ' 30-40-20-10 fails here.
        If Val(Cbo_ABCDRule1.SelectedItem) < Val(Cbo_ABCDRule2.SelectedItem) Then
            MessageBox.Show("Given Pattern Analysis Rule is Incorrect", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Exit Sub
        End If

        If Val(Cbo_ABCDRule2.SelectedItem) < Val(Cbo_ABCDRule3.SelectedItem) Then
            MessageBox.Show("Given Pattern Analysis Rule is Incorrect", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Exit Sub
        End If

        If Val(Cbo_ABCDRule3.SelectedItem) < Val(Cbo_ABCDRule4.SelectedItem) Then
            MessageBox.Show("Given Pattern Analysis Rule is Incorrect", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Exit Sub
        End If
        'Change 157 - End

        Try
            If TrendLineStatus = True Then
                ' When trendlines are on and a summary result is chosen, a summary column must be
                ' picked. A box with no selection also compares equal to "" in VB.
                If rb_ResultsSummary.Checked = True And cb_SummaryCol.SelectedItem = "" Then
                    MessageBox.Show("Please select summary column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
            End If




            ' Sparkline and chart placement settings are read only for a chart. Showing the chart
            ' on the form clears both worksheet placement flags.
            If rb_Chart.Checked = True Then
                'Sparkline options 
                If Rb_WorkSheet.Checked = True Then
                    TrendChartDisplayForm = False
                    If rb_newsheet.Checked = True Then
                        TrendChartNewsheet = True
                    Else
                        TrendChartNewsheet = False
                    End If

                    If rb_BelowData.Checked = True Then
                        TrendChartPositionBelow = True
                    Else
                        TrendChartPositionBelow = False
                    End If
                ElseIf Rb_DisplayForm.Checked = True Then

                    TrendChartDisplayForm = True
                    TrendChartNewsheet = False
                    TrendChartPositionBelow = False

                End If
            End If
        Catch ex As Exception

        End Try

        Try
            '<-------using this code in all reports-------->

            'The below code is used to count the no of check boxes selected .This is used to display the fields selected in the result form 
            ' as the number of check boxes selected increases the no of fields increase and the result form view is 
            'This will create the arraylist using the selected lst_Selinputfld items and the count of this arraylist 
            'is used to Move the excelsheet selected fields
            'This should be created before executing the Select_Query function
            gRESelFld_ToDis = New ArrayList
            ' Collects the checked fields in list order. The count of this list decides how many
            ' selected fields the result view shows.
            For i = 0 To Lst_SelInputFld.Items.Count - 1
                If Lst_SelInputFld.GetItemChecked(i) = True Then
                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(i).ToString)

                End If
            Next

            If gRESelFld_ToDis.Count = 0 Then
                MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        'Change 60 - Task ID 1696
        Try
            ' Used only when a saved template is being updated. The modified flag is set before
            ' Delete_SavedTemplate_SelectedRow runs.
            If SavedTemplate_UpdateStatus = "True" Then
                GlobalVariable1.SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception

        End Try

        ' The condition text is appended to the query exactly as typed, after " WHERE ".
        ' gReCondtoDisp keeps the bare text for display.
        If txtCondition.Text = Nothing Then
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
        ElseIf txtCondition.Text <> Nothing Then
            gReCondtoDisp = txtCondition.Text
            gReActualcond = " WHERE " & txtCondition.Text
        End If


        ' Starts the progress display. From here on, each early return that shows a message calls
        ' EndPrb first.
        StartPrB()

        'Change 34
        ParatoRule = Cbo_ABCDRule1.SelectedItem.ToString & "-" & Cbo_ABCDRule2.SelectedItem.ToString & "-" & Cbo_ABCDRule3.SelectedItem.ToString & "-" & Cbo_ABCDRule4.SelectedItem.ToString
        gReIncrVal = ParatoRule
        If Rb_Details.Checked = True Then
            gRePeriodType = "Details"
        ElseIf Rb_Summary.Checked = True Then
            gRePeriodType = "Summary"
        End If

        ' Set again for both modes, so in single-field mode gReMinVal also holds the
        ' Cbo_AnalysisFld value.
        gReMinVal = Cbo_AnalysisFld.SelectedItem.ToString

        AddGroupByFieldsPost(lstGrpSelFlds)

        Try
            ' Existing workbooks get an empty location and name. Only a new workbook carries the
            ' path and name that were checked earlier.
            If Rb_ResultForm.Checked = True Then
                Result_Form = "ResultForm"
            ElseIf Rb_ExcelSheet.Checked = True Then
                Result_Form = "ExcelSheet"

                If ExcelSheetLoc_NewWB = "Old_WB" Then
                    WB_Status = "Existing"
                    WB_Location = ""
                    WB_Name = ""

                ElseIf ExcelSheetLoc_NewWB = "New_WB" Then
                    WB_Status = "New"
                    WB_Location = ExcelSheetLoc_WBLocation
                    WB_Name = ExcelSheetLoc_WBName

                End If
            End If
        Catch ex As Exception

        End Try

        Try

            ' Copies the finished gRe* values into the audit-log variables. It must run after all
            ' of them have been set above.
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgReMaxVal = gReMaxVal
            ALgRePeriodType = gRePeriodType
            ALgReIncrVal = gReIncrVal
            ALgReActualcond = gReActualcond
            ALgReCondtoDisp = gReCondtoDisp


            Try

                SelectFlds2Display = ""
                SelectFlds2GroupBy = ""
                ' All three accumulators are reset, so with no extra fields checked both fragments
                ' stay empty.
                SelectedFldsCount.Clear()

                If Chk_AddFieldsToDisplay.CheckedItems.Count = 0 Then
                    Exit Try
                Else
                    For i As Integer = 0 To Chk_AddFieldsToDisplay.CheckedItems.Count - 1

                        Dim abcde As String = Nothing

                        abcde = Chk_AddFieldsToDisplay.CheckedItems(i).ToString

                        ' Fields in gCFNum are summed, with a null sum shown as 0, and are not
                        ' grouped. Other fields are selected as they are and added to GROUP BY.
                        ' For example, checking Amount (in gCFNum) and Region gives a display
                        ' fragment that sums Amount as [Sum_Amount] and selects [Region], and a
                        ' group-by fragment of ",[Region]".
                        If gCFNum.Contains(abcde) Then
                            SelectFlds2Display = SelectFlds2Display + "IIF(Sum([" & abcde & "]) is null,0,sum([" & abcde & "])) as [Sum_" & abcde & "],"
                        Else
                            SelectFlds2Display = SelectFlds2Display + "[" & abcde & "] as [" & abcde & "],"
                            SelectFlds2GroupBy = SelectFlds2GroupBy + "[" & abcde & "],"
                        End If

                        SelectedFldsCount.Add(abcde)
                    Next

                    ' The leading comma lets each fragment be appended directly after an existing
                    ' select or group-by list. TrimEnd then removes the trailing comma. If only
                    ' numeric fields are checked, the group-by fragment is just "," and TrimEnd
                    ' reduces it to "".
                    SelectFlds2Display = "," + SelectFlds2Display
                    SelectFlds2GroupBy = "," + SelectFlds2GroupBy


                    SelectFlds2Display = SelectFlds2Display.TrimEnd(","c)
                    SelectFlds2GroupBy = SelectFlds2GroupBy.TrimEnd(","c)

                End If

            Catch ex As Exception

            End Try

            If Rb_SingleFld.Checked = True Then
                'Change 26
                GFName = "ABCD Analysis Single"

                'Change 95 - Rule Count
                If Svr_sCAAT_Active = False Then
                    CallPatternAnalysis()
                End If

                ' The trendline is built in the foreground only when it is not set to run in the
                ' background.
                If TrendLineStatus = True And BG_TrendLine_Status <> "Yes" Then
                    StartPrB()
                    'This for taking the records based on the the condition and trendline value 
                    Dim Trendforn As New Frm_PatternAnalysisResult
                    ' Splitting the rule string gives four parts. For example, "70-20-10-0" gives
                    ' "70", "20", "10" and "0", and a trendline choice of "ABCD - 20" then selects
                    ' the second result table.
                    Dim ABCDResultColName() = gReIncrVal.Split("-"c)
                    ABCDResultColName(0) = ABCDResultColName(0).Trim()
                    ABCDResultColName(1) = ABCDResultColName(1).Trim()
                    ' The count column is named after the first field. For a first field Vendor
                    ' and a count of 3, the filter becomes "[Count_Vendor]  > 3".
                    Dim Countofrec As String = "Count_" & gReFirstFld
                    ' The count is read only when the occurrence filter uses it, so a blank box
                    ' does not stop a run without that filter.
                    Dim CondtionValue As Integer = If(Chk_Count_Occurrence.Checked = True, CInt(txt_TrendCondtion.Text), 0)

                    ' Each branch handles one of the four ABCD result datasets. The last branch,
                    ' "All", uses cDs instead.
                    If cbo_TrendLineValue.SelectedItem.ToString = "ABCD - " & ABCDResultColName(0) Then

                        Trendforn.DataGridView1.DataSource = Nothing
                        ' Copy makes a table that belongs to no DataSet. The dataset is then
                        ' replaced so that this copy, or the filtered table made from it, can be
                        ' added to it below. A DataTable can belong to only one DataSet at a time.
                        Dim cdt1 As DataTable = ABCD_cDs1.Tables(0).Copy
                        ABCD_cDs1 = New DataSet

                        Dim selectedrows1 As DataTable

                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                ' CopyToDataTable throws when no row passes the filter, and Select
                                ' throws on an unknown column. Both cases end in the message below
                                ' and stop the run.
                                selectedrows1 = cdt1.Select("[" & Countofrec & "]  > " & CondtionValue & "").CopyToDataTable()
                            Else
                                selectedrows1 = cdt1
                            End If

                        Catch ex As Exception
                            MessageBox.Show("Please select a valid constion for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndPrb()
                            Return
                        End Try



                        ' The progress display is closed and a separate wait message is shown
                        ' while extracting.
                        EndPrb()
                        processThread.Show("Extracting data...Please wait.")

                        ABCD_cDs1.Tables.Add(selectedrows1)

                        Trendforn.DataGridView1.DataSource = ABCD_cDs1.Tables(0).DefaultView

                        ' The grid is bound first because Extract_Result_from_CDs takes the grid.
                        ' Its result is copied into cDs and renamed after the rule value, for
                        ' example "ABCD_70".
                        Dim _dataset1 As DataSet = Extract_Result_from_CDs(Trendforn.DataGridView1)

                        cDs = New DataSet

                        cDs = _dataset1.Copy

                        Try
                            cDs.Tables(0).TableName = "ABCD_" & ABCDResultColName(0)
                        Catch ex As Exception

                        End Try

                        Trendforn.DataGridView1.DataSource = Nothing
                        Dim nns As New FrmNavigate
                        ' TL_ExtractValue is checked right after this export. "Empty" ends the run
                        ' with a message.
                        nns.TrendLIne_Export_Data_From_DataSet(cDs)
                        EndPrb()

                        Try
                            If TL_ExtractValue = "Empty" Then
                                MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Excel screen updating and alerts are turned back on before the
                                ' early exit.
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try

                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "ABCD - " & ABCDResultColName(1) Then

                        Trendforn.DataGridView2.DataSource = Nothing
                        ' Same steps as the first branch, applied to the second rule's table and
                        ' grid.
                        Dim cdt2 As DataTable = ABCD_cDs2.Tables(0).Copy
                        ABCD_cDs2 = New System.Data.DataSet
                        Dim selectedrows2 As DataTable


                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                selectedrows2 = cdt2.Select("[" & Countofrec & "]  > " & CondtionValue & "").CopyToDataTable()
                            Else
                                selectedrows2 = cdt2
                            End If

                        Catch ex As Exception
                            MessageBox.Show("Please select a valid constion for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndPrb()
                            Return
                        End Try

                        EndPrb()
                        processThread.Show("Extracting data...Please wait.")
                        ABCD_cDs2.Tables.Add(selectedrows2)

                        Trendforn.DataGridView2.DataSource = ABCD_cDs2.Tables(0).DefaultView

                        Dim _dataset2 As DataSet = Extract_Result_from_CDs(Trendforn.DataGridView2)
                        cDs = New DataSet
                        cDs = _dataset2.Copy

                        Try
                            cDs.Tables(0).TableName = "ABCD_" & ABCDResultColName(1)
                        Catch ex As Exception

                        End Try

                        Trendforn.DataGridView2.DataSource = Nothing
                        Dim nns As New FrmNavigate
                        nns.TrendLIne_Export_Data_From_DataSet(cDs)
                        EndPrb()
                        Try
                            If TL_ExtractValue = "Empty" Then
                                MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try

                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "ABCD - " & ABCDResultColName(2) Then

                        Trendforn.DataGridView3.DataSource = Nothing
                        ' Same steps, applied to the third rule's table and grid.
                        Dim cdt3 As DataTable = ABCD_cDs3.Tables(0).Copy
                        ABCD_cDs3 = New System.Data.DataSet
                        Dim selectedrows3 As DataTable

                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                selectedrows3 = cdt3.Select("[" & Countofrec & "]  > " & CondtionValue & "").CopyToDataTable()
                            Else
                                selectedrows3 = cdt3
                            End If

                        Catch ex As Exception
                            MessageBox.Show("Please select a valid constion for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndPrb()
                            Return
                        End Try
                        EndPrb()
                        processThread.Show("Extracting data...Please wait.")
                        ABCD_cDs3.Tables.Add(selectedrows3)
                        Trendforn.DataGridView3.DataSource = ABCD_cDs3.Tables(0).DefaultView
                        Dim _dataset3 As DataSet = Extract_Result_from_CDs(Trendforn.DataGridView3)
                        cDs = New DataSet
                        cDs = _dataset3.Copy
                        Try
                            cDs.Tables(0).TableName = "ABCD_" & ABCDResultColName(2)
                        Catch ex As Exception

                        End Try

                        Trendforn.DataGridView3.DataSource = Nothing
                        Dim nns As New FrmNavigate
                        nns.TrendLIne_Export_Data_From_DataSet(cDs)
                        EndPrb()
                        Try
                            If TL_ExtractValue = "Empty" Then
                                MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try

                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "ABCD - " & ABCDResultColName(3) Then

                        Trendforn.DataGridView4.DataSource = Nothing
                        ' Same steps, applied to the fourth rule's table and grid.
                        Dim cdt4 As DataTable = ABCD_cDs4.Tables(0).Copy
                        ABCD_cDs4 = New System.Data.DataSet
                        Dim selectedrows4 As DataTable

                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                selectedrows4 = cdt4.Select("[" & Countofrec & "]  > " & CondtionValue & "").CopyToDataTable()
                            Else
                                selectedrows4 = cdt4
                            End If

                        Catch ex As Exception
                            MessageBox.Show("Please select a valid constion for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndPrb()
                            Return
                        End Try
                        EndPrb()
                        processThread.Show("Extracting data...Please wait.")
                        ABCD_cDs4.Tables.Add(selectedrows4)
                        Trendforn.DataGridView4.DataSource = ABCD_cDs4.Tables(0).DefaultView

                        Dim _dataset4 As DataSet = Extract_Result_from_CDs(Trendforn.DataGridView4)
                        cDs = New DataSet
                        cDs = _dataset4.Copy
                        Try
                            cDs.Tables(0).TableName = "ABCD_" & ABCDResultColName(3)
                        Catch ex As Exception

                        End Try

                        Trendforn.DataGridView4.DataSource = Nothing
                        Dim nns As New FrmNavigate
                        nns.TrendLIne_Export_Data_From_DataSet(cDs)
                        EndPrb()
                        Try
                            If TL_ExtractValue = "Empty" Then
                                MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try

                    ElseIf cbo_TrendLineValue.SelectedItem.ToString = "All" Then

                        Trendforn.DataGridView5.DataSource = Nothing
                        ' "All" takes the first table of cDs as it stands after the analysis call,
                        ' and the exported table is named "ABCD_All".
                        Dim cdt5 As DataTable = cDs.Tables(0).Copy
                        cDs = New DataSet
                        Dim selectedrows5 As DataTable

                        Try
                            If Chk_Count_Occurrence.Checked = True Then
                                selectedrows5 = cdt5.Select("[" & Countofrec & "]  > " & CondtionValue & "").CopyToDataTable()
                            Else
                                selectedrows5 = cdt5
                            End If

                        Catch ex As Exception
                            MessageBox.Show("Please select a valid constion for trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndPrb()
                            Return
                        End Try

                        EndPrb()
                        processThread.Show("Extracting data...Please wait.")
                        cDs.Tables.Add(selectedrows5)
                        Trendforn.DataGridView5.DataSource = cDs.Tables(0).DefaultView
                        Dim _dataset5 As DataSet = Extract_Result_from_CDs(Trendforn.DataGridView5)
                        cDs = New DataSet
                        cDs = _dataset5.Copy
                        Try
                            cDs.Tables(0).TableName = "ABCD_All"
                        Catch ex As Exception

                        End Try


                        Trendforn.DataGridView5.DataSource = Nothing
                        Dim nns As New FrmNavigate
                        nns.TrendLIne_Export_Data_From_DataSet(cDs)
                        EndPrb()
                        Try
                            If TL_ExtractValue = "Empty" Then
                                MessageBox.Show("No records available to generate trendline.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Exit Sub
                            End If
                        Catch ex As Exception

                        End Try


                    End If
                    ' The trendline is drawn from the exported cDs table when shown on the form,
                    ' and otherwise by AddTrendLine. An error at this step is ignored, and the
                    ' steps after it still run.
                    processThread.Show("Adding Trendline...Please wait.")
                    Try
                        If Rb_DisplayForm.Checked = True Then
                            addTrendlineNewlogic(cDs.Tables(0))
                        Else
                            AddTrendLine()
                        End If
                    Catch ex As Exception

                    End Try

                    ' AdditionalOptions runs for either trend type.
                    If rb_Chart.Checked = True Then

                        AdditionalOptions()

                    Else
                        AdditionalOptions()
                    End If

                    EndPrb()

                End If

                'Change 95 - Rule Count

            ElseIf Rb_Sum2Flds.Checked = True Then
                'Change 26
                GFName = "ABCD Analysis Two"

                'Change 95 - Rule Count
                If Svr_sCAAT_Active = False Then
                    ' In two-field mode this handler runs only the analysis and does no trendline
                    ' work.
                    Sum_CallPatternAnalysis()
                End If

            End If


            If Svr_sCAAT_Active = False Then

                ' For a background trendline, the form's option groups are turned into strings. An
                ' option group with no button checked leaves its variable as Nothing.
                If BG_TrendLine_Status = "Yes" Then

                    Dim Path As String = Nothing
                    ' Per-user templates folder built from the Windows user name.
                    Path = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\Templates\"
                    Dim ResultType As String = Nothing
                    Dim FieldName As String = Nothing
                    Dim ResultTrendType As String = Nothing
                    Dim TLOrder As String = Nothing
                    Dim AnalysysInclusion As String = Nothing
                    Dim gWorksheetname As String = Nothing
                    Dim gPositionBelow As String = Nothing
                    Dim SparkType As String = Nothing
                    Dim gCountofRecords As String = Nothing
                    Dim gdisplayvariancefromth_ As String = Nothing


                    Try


                        ' A summary result also records the first field as the field name.
                        If rb_ResultDetails.Checked = True Then
                            ResultType = "Details"
                        ElseIf rb_ResultsSummary.Checked = True Then
                            ResultType = "Summary"
                            FieldName = gReFirstFld

                        End If

                        If rb_SparkLine.Checked = True Then
                            ResultTrendType = "SparkLine"
                            If rb_Lines.Checked = True Then
                                SparkType = "Line"
                            ElseIf rb_Column.Checked = True Then
                                SparkType = "Column"
                            ElseIf rb_winLoss.Checked = True Then
                                SparkType = "Winloss"
                            End If
                        ElseIf rb_Chart.Checked = True Then
                            ' For a chart, the placement flags set earlier are stored as
                            ' "True"/"False" text.
                            ResultTrendType = "Chart"
                            gWorksheetname = TrendChartNewsheet.ToString
                            gPositionBelow = TrendChartPositionBelow.ToString
                        End If

                        If rb_PriAscending.Checked = True Then
                            TLOrder = "Asc"
                        ElseIf rb_PriDescending.Checked = True Then
                            TLOrder = "Desc"
                        End If

                        If rb_TrColAsc.Checked = True Then
                            AnalysysInclusion = "Asc"
                        ElseIf rb_TrColDesc.Checked = True Then
                            AnalysysInclusion = "Desc"
                        End If

                        ' The count and variance limits are kept as the raw text of their boxes,
                        ' only when their check boxes are on.
                        If Chk_Count_Occurrence.Checked = True Then
                            gCountofRecords = txt_TrendCondtion.Text
                        End If

                        If Chk_Variances.Checked = True Then


                            gdisplayvariancefromth_ = txt_Resultcondition.Text


                        End If
                    Catch ex As Exception

                    End Try

                    Try
                        ' Records the chosen trendline value, such as "ABCD - 70" or "All", for
                        ' the background run.
                        BG_TrendLine_ResultTabNAme = cbo_TrendLineValue.SelectedItem.ToString
                    Catch ex As Exception

                    End Try


                Else
                    If Svr_sCAAT_Active = False Then
                        ' Logs the row count of the first table in cDs. If cDs has no table, this
                        ' throws, and the outer Catch ends the progress display without closing
                        ' the form.
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                    End If

                End If


            End If

            ' The form closes only when every step above finishes without an exception reaching
            ' the outer Catch.
            Me.Close()


        Catch ex As Exception
            EndPrb()
        End Try
        EndPrb()
    End Sub


End Class

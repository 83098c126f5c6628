' Gathers the classify options from the form's controls into shared variables, then runs one
' classification for each checked classification field and, inside that, for each listed workbook
' and worksheet. Query fragments such as the WHERE clause, summed fields and difference
' expressions reach the result binding through module-level variables like the gRe and ALgRe sets,
' tabname, cDs and the Ary lists, not through parameters. cmdOK_Click fills eLambda_WorkbookNames
' and eLambda_WorksheetNames before the run when not in eLambda mode. The run ends at the nex
' label whether it completes or stops early, and that label restores Excel alerts and screen
' updating. Option Compare Text makes the = and <> string tests here, such as "New_WB" or "Yes",
' ignore case.
Option Compare Text
Imports Microsoft.Office.Interop
Partial Public Class Temp_Frm_Classify
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the options, turns them into query text and flags, then binds, shows, exports or
    ''' logs results for every classification field, workbook and sheet. Early exits jump to nex, so
    ''' the cleanup there always runs.
    ''' </summary>
    Private Sub eLambda_Classify_Function()
        ' Alerts and screen updating stay off for the whole run, including the sheet copies and
        ' deletes, and are switched back on only at nex.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()
        Try
            ' The trend line path handles exactly one classification field and one summarize
            ' field, and it needs a threshold value. Each failed check ends the run before any
            ' query is built.
            If TrendLineStatus Then
                If cboAnalysisClassifyClassification.CheckedItems.Count > 1 Then
                    EndProgressBar()
                    MessageBox.Show("Cannot perform multiple Analysis fields for this function. Please select single field in Classify.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo nex
                End If
                If lvSelFlds.CheckedItems.Count > 1 Then
                    EndProgressBar()
                    MessageBox.Show("Cannot perform multiple summarize in this function. Please select single summarize field.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo nex
                End If
                If txt_TrConditionVal.Text = "" Then
                    EndProgressBar()
                    ' A missing threshold is flagged beside the text box instead of in a message
                    ' box.
                    ErrorProvider1.SetError(txt_TrConditionVal, "Please enter the value")
                    GoTo nex
                End If
                ' Any exception from the summary column check is swallowed, so the run goes on as
                ' if the check had passed.
                Try
                    If rb_ResultsSummary.Checked And cb_SummaryCol.SelectedItem = "" Then
                        EndProgressBar()
                        MessageBox.Show("Please select summary column.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo nex
                    End If
                Catch ex As Exception
                End Try
            End If
            ' Saving to a new workbook needs both a location and a name. These messages leave the
            ' progress bar running, but nex ends it.
            If Rb_ExcelSheet.Checked Then
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo nex
                    ElseIf ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        GoTo nex
                    End If
                End If
            End If
            ' Chart placement flags: on a worksheet, either a new sheet or below the data; on the
            ' display form, both placement flags are cleared.
            If rb_Chart.Checked Then
                If Rb_WorkSheet.Checked Then
                    TrendChartDisplayForm = False
                    If rb_newsheet.Checked Then
                        TrendChartNewsheet = True
                    Else
                        TrendChartNewsheet = False
                    End If
                    If rb_BelowData.Checked Then
                        TrendChartPositionBelow = True
                    Else
                        TrendChartPositionBelow = False
                    End If
                ElseIf Rb_DisplayForm.Checked Then
                    TrendChartDisplayForm = True
                    TrendChartNewsheet = False
                    TrendChartPositionBelow = False
                End If
            End If
        Catch ex As Exception
        End Try
        Try
            Dim strCondSelCond As String = Nothing
            Classify_CompareCond = Nothing
            Try
                For i As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                    strCondSelCond += lstAuthMatchingNumFlds.Items(i).ToString() + " AND "
                Next
                ' With items "A>1" and "B<2" the loop yields "A>1 AND B<2 AND ". The five trims
                ' peel off the trailing space, D, N, A and space in that order, leaving "A>1 AND
                ' B<2". Each TrimEnd strips every trailing copy of its character but stops at the
                ' space before AND, so the last condition keeps its own text. With an empty list
                ' the string is still Nothing and is read as empty, so Classify_CompareCond stays
                ' Nothing and the DisplayFlds and DisplayGrpFlds trims still run.
                strCondSelCond = If(strCondSelCond, "").TrimEnd(" ")
                strCondSelCond = strCondSelCond.TrimEnd("D")
                strCondSelCond = strCondSelCond.TrimEnd("N")
                strCondSelCond = strCondSelCond.TrimEnd("A")
                strCondSelCond = strCondSelCond.TrimEnd(" ")
                If strCondSelCond <> "" Then Classify_CompareCond = strCondSelCond
                ' Trailing commas come off the display and group field lists, which are later
                ' passed on as gReIncrVal and gReintFld.
                DisplayFlds = DisplayFlds.TrimEnd(",")
                DisplayGrpFlds = DisplayGrpFlds.TrimEnd(",")
            Catch ex As Exception
            End Try
            ' Display_Condition decides whether the totals query applies the row condition
            ' ("Default") or totals the whole table ("ResultForm"). If neither radio is checked,
            ' the earlier value stays.
            If Rb_Comp_FromResults.Checked Then
                Display_Condition = "ResultForm"
            ElseIf Rb_Comp_Default.Checked Then
                Display_Condition = "Default"
            End If
        Catch ex As Exception
        End Try
        Try
            ' With no summarize field checked, the run counts only: summary building is skipped
            ' further down, and the flag is passed on as gRePeriodType.
            If lvSelFlds.CheckedItems.Count = 0 Then
                OnlyCharacter = "Yes"
            Else
                OnlyCharacter = "No"
            End If
            ' Both boxes give "CountPercentage", count alone gives "Count", and neither gives
            ' "Null". Percentage alone matches no branch, so Classify_CountPercentage keeps its
            ' earlier value.
            If Chk_ClassifyCount.Checked And Chk_ClassifyPercentange.Checked Then
                Classify_CountPercentage = "CountPercentage"
            ElseIf Chk_ClassifyCount.Checked Then
                Classify_CountPercentage = "Count"
            ElseIf Not Chk_ClassifyCount.Checked And Not Chk_ClassifyPercentange.Checked Then
                Classify_CountPercentage = "Null"
            End If
        Catch ex As Exception
        End Try
        Try
            ' These are the strings "True" or "False", not Booleans.
            If Chk_Cal_Percentage.Checked = True Then
                OnlyPercentage = "True"
            Else
                OnlyPercentage = "False"
            End If
            If Chk_Count_Percentage.Checked = True Then
                OnlyCount = "True"
            Else
                OnlyCount = "False"
            End If
        Catch ex As Exception
        End Try
        ' "True" when either the count or the calculated percentage option is on. It is passed on
        ' as gReMaxVal and ALgReMaxVal.
        If Chk_Count_Percentage.Checked = False And Chk_Cal_Percentage.Checked = False Then
            CountAndPercentage = "False"
        Else
            CountAndPercentage = "True"
        End If

        ' Each difference field is a space-separated expression of operands and the operators + -
        ' * /. Every operand is wrapped so that a null counts as zero. A token starting with "("
        ' opens a group and one ending with ")" closes it. An operator written against an operand
        ' without a space is not recognised as an operator.
        Try
            Dim strDiffQry As String = Nothing
            Dim strDiffFld As String = Nothing
            Dim arrValue() As String
            ' For "(A - B) / C" the tokens "(A", "-", "B)", "/", "C" give "(IIF(IsNull(A),0,A) -
            ' IIF(IsNull(B),0,B)) / IIF(IsNull(C),0,C) ".
            For iList As Integer = 0 To lstDifferenceFlds.Items.Count - 1
                strDiffFld = lstDifferenceFlds.Items(iList).ToString
                arrValue = strDiffFld.Split(" ")
                strDiffQry = ""
                For Tabcount As Integer = 0 To arrValue.Count - 1
                    Dim strTempValue As String
                    strTempValue = arrValue(Tabcount)
                    If strTempValue = "+" Or strTempValue = "-" Or strTempValue = "*" Or strTempValue = "/" Then
                        strDiffQry = strDiffQry & strTempValue & " "
                    ElseIf strTempValue.Contains("(") Then
                        strDiffQry = strDiffQry & "(IIF(IsNull(" & strTempValue.TrimStart("(") & "),0," & strTempValue.TrimStart("(") & ") "
                    ElseIf strTempValue.Contains(")") Then
                        strDiffQry = strDiffQry & "IIF(IsNull(" & strTempValue.TrimEnd(")") & "),0," & strTempValue.TrimEnd(")") & ")) "
                    Else
                        strDiffQry = strDiffQry & "IIF(IsNull(" & strTempValue & "),0," & strTempValue & ") "
                    End If
                Next
                ' Both compute options wrap the expression the same way, as a two-decimal rounded
                ' Sum. With neither option checked, the bare expression is used.
                If Rb_ComputeDefault.Checked Then
                    strDiffQry = "Round(Sum(" & strDiffQry & "),2)"
                ElseIf Rb_ComputeFromResult.Checked Then
                    strDiffQry = "Round(Sum(" & strDiffQry & "),2)"
                End If

                ' The alias is the field text with spaces removed, so the example above becomes "
                ' As [(A-B)/C],".
                Dim strAsFld As String = strDiffFld
                Try
                    strAsFld = strAsFld.Replace(" ", "")
                Catch ex As Exception
                End Try

                ' Expressions are added onto the current DiffQry rather than a fresh string, and
                ' the last trailing comma is trimmed when the value is stored in ClassifyDiff.
                DiffQry = DiffQry & strDiffQry & " As [" & strAsFld & "],"
            Next
            ClassifyDiff = DiffQry.TrimEnd(",")
        Catch ex As Exception
        End Try
        Try
            Dim strSheetName As String = Nothing
            Dim strWorkBookNm As String = Nothing
            ' Captured before any copy or activation changes the active workbook.
            strWorkBookNm = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            strSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
            ' The starting sheet's name opens AryClassifyFld. The Excel sheet export clears the
            ' list before it records the output sheets.
            AryClassifyFld.Add(strSheetName)
            MultipleClassifyShtName = Nothing
            ' One full classification per checked field. With none checked the loop body never
            ' runs, so nothing is bound or exported.
            For imul As Integer = 0 To cboAnalysisClassifyClassification.CheckedItems.Count - 1
                Dim strActfld As String = Nothing
                strActfld = cboAnalysisClassifyClassification.CheckedItems(imul).ToString
                ClassifyFldName = "Classify_" & strActfld
                MultipleClassifyShtName = strActfld
                Try
                    ' Shared variables are reset for each field. A failure is reported, but
                    ' processing of the field continues.
                    EmptyGlobalVariables()
                Catch ex As Exception
                    EndProgressBar()
                    MessageBox.Show("Error in Empty Global Variables.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                Try
                    ' "Yes" means ascending and "No" means descending. With neither radio checked,
                    ' the earlier Align_Format stays.
                    If Rb_Ascending.Checked Then
                        Align_Format = "Yes"
                    ElseIf Rb_Descending.Checked Then
                        Align_Format = "No"
                    End If
                    If Chk_AvgMaxMin.Checked = True Then
                        GetAvgMaxMin = "Yes"
                    Else
                        GetAvgMaxMin = "No"
                    End If
                Catch ex As Exception
                End Try
                Dim strTableNmFetch As String = tabname
                gReActualcond = Nothing
                'Increment(From/To run on complete because no condition enetered)
                If OptAll.Checked And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                    'Increment(From/To run for conditon on main form)
                ElseIf OptAll.Checked And Trim(txtCondition.Text) <> Nothing Then

                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)

                    'Increment(From/To run on complete because no condition enetered)
                ElseIf OptRange.Checked And Trim(txtCondition.Text) = Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & " " & "sc_no" & " " & "BETWEEN" & " " & txtFrom.Text & " " &
                                    "AND" & " " & txtTo.Text
                    'Increment(From/To run for condition on main form)
                ElseIf OptRange.Checked And Trim(txtCondition.Text) <> Nothing Then
                    gReCondtoDisp = Trim(txtCondition.Text)

                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND " & " " & "sc_no" & " " &
                                    "BETWEEN" & " " & txtFrom.Text & " " & "AND" & " " & txtTo.Text


                End If
                ' The comparison conditions are merged in. " WHERE Amount>100" with "A>1 AND B<2"
                ' becomes " WHERE Amount>100 AND A>1 AND B<2". With no base condition they alone
                ' form the WHERE.
                Try
                    If gReActualcond = Nothing Then
                        If Classify_CompareCond = Nothing Then
                        Else
                            gReActualcond = " WHERE " & Classify_CompareCond
                        End If
                    Else
                        If Classify_CompareCond = Nothing Then
                            gReActualcond = gReActualcond
                        Else
                            gReActualcond = gReActualcond & " AND " & Classify_CompareCond
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    Dim ilstSelCnt1 As Integer
                    ' Count-only runs and sampling by character skip the summarize field checks
                    ' and the totals query, and go straight to ClassifyCompleted.
                    If OnlyCharacter = "Yes" Or Sampling_BySelection_ByCharacter = True Then
                    Else
                        Dim intCheckedVal As Integer = 0
                        For ilst As Integer = 0 To lvSelFlds.Items.Count - 1
                            If lvSelFlds.GetItemChecked(ilst) = True Then
                                intCheckedVal = 1
                            End If
                        Next
                        If intCheckedVal <> 1 Then
                            EndProgressBar()
                            ' Yes restarts the progress bar and jumps past the totals query to
                            ' ClassifyCompleted. No stops the run unless sampling by character is
                            ' on.
                            Dim msgResult As DialogResult = MessageBox.Show("Do you want to perform classify on count only. " & vbCrLf & " Click ""Yes"" to Perform." & vbCrLf & " Click ""No"" to Exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                            If msgResult = DialogResult.Yes Then
                                STartProgressBar()
                                GoTo ClassifyCompleted
                            ElseIf msgResult = DialogResult.No Then
                                If Sampling_BySelection_ByCharacter = False Then
                                    EndProgressBar()
                                    MessageBox.Show("Please select a Field to Summarize On", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Me.Show()
                                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                    GoTo nex
                                End If
                            End If
                        End If
                        If Sampling_BySelection_ByCharacter = False Then
                            If lvSelFlds.Items.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("Please select a Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Me.Show()
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                GoTo nex
                            Else
                                Dim strGrp As String = ""
                                Dim arr As New ArrayList()
                                Dim ifNumFld As String = ""
                                Dim newstrSelFlds As String = ""

                                ' The field being classified cannot also be a group-by field. If
                                ' it is checked there, the run stops and the form's dialog result
                                ' is cleared.
                                For ilst As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                                    If lstGrpSelFlds.GetItemChecked(ilst) = True Then
                                        If strActfld = lstGrpSelFlds.Items.Item(ilst) Then
                                            EndProgressBar()
                                            MessageBox.Show("Cannot Group By Field " & strActfld & Nothing, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                            Me.DialogResult = Windows.Forms.DialogResult.None
                                            GoTo nex

                                        End If

                                    End If
                                Next

                                ' For checked fields Amount and Qty, ifNumFld becomes
                                ' "(sum([Amount])),(sum([Qty]))" after the trim.
                                For ilst As Integer = 0 To lvSelFlds.Items.Count - 1
                                    If lvSelFlds.GetItemChecked(ilst) = True Then
                                        Dim SumField As String = Nothing
                                        SumField = lvSelFlds.Items(ilst).ToString
                                        ifNumFld = ifNumFld & "(sum([" & SumField & "])),"
                                        newstrSelFlds = newstrSelFlds & ",[" & lvSelFlds.Items(ilst) & "]"
                                    End If

                                Next

                                ifNumFld = ifNumFld.TrimEnd(",")
                                newstrSelFlds = newstrSelFlds.TrimEnd(",")
                                Dim strSelFldCropBal As String = Nothing

                                ' The totals query runs only when Svr_sCAAT_Active is False.
                                If Svr_sCAAT_Active = False Then

                                    Dim conn As OleDb.OleDbConnection = Nothing
                                    Dim cmd As OleDb.OleDbCommand

                                    Try
                                        ' For tabname "Sheet1$" and condition " WHERE Amount>100"
                                        ' the query is "Select (sum([Amount])) from [Sheet1$]
                                        ' WHERE Amount>100 ". In "ResultForm" mode the condition
                                        ' is left out.
                                        If Display_Condition = "Default" Then
                                            strSelFldCropBal = "Select " & ifNumFld & " from [" & tabname & "] " & gReActualcond & " "
                                        ElseIf Display_Condition = "ResultForm" Then
                                            strSelFldCropBal = "Select " & ifNumFld & " from [" & tabname & "]"
                                        End If

                                        ' Demo mode reads a local Access database. Otherwise the
                                        ' workbook file named by s is read as an Excel 12.0
                                        ' source, and HDR=YES makes its first row the column
                                        ' names.
                                        If gREeCAATDemo = True Then
                                            conn = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                        Else
                                            conn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                        End If
                                        conn.Open()

                                        cmd = New OleDb.OleDbCommand(strSelFldCropBal, conn)
                                        cmd.CommandType = CommandType.Text
                                        Dim reader As OleDb.OleDbDataReader
                                        reader = cmd.ExecuteReader
                                        ' An aggregate query returns one row, so resultqry ends up
                                        ' holding the first summed field's total. A null sum, as
                                        ' when no row matches, is stored as 0.
                                        While reader.Read
                                            If reader.Item(0) Is DBNull.Value Then
                                                resultqry = 0
                                            Else
                                                resultqry = reader.Item(0).ToString
                                            End If
                                        End While
                                        reader.Close()
                                        cmd.Cancel()
                                        conn.Close()
                                    Catch ex As Exception
                                        conn.Close()
                                    End Try
                                End If

                                ' gReSecFld receives the checked summarize fields, comma
                                ' separated, appended to whatever it holds at this point.
                                gReFirstFld = "[" & strActfld & "]"
                                For ilstSelCnt1 = 0 To lvSelFlds.Items.Count - 1
                                    If lvSelFlds.GetItemChecked(ilstSelCnt1) = True Then
                                        gReSecFld = gReSecFld & lvSelFlds.Items(ilstSelCnt1).ToString & ","
                                    End If
                                Next
                                gReSecFld = gReSecFld.TrimEnd(",")
                            End If
                        End If
                    End If
' Reached by falling through or by the count-only jump, so the audit and result variables are set
' on both paths.
ClassifyCompleted:
                    ' The group-by list is handed over before the audit variables are emptied. The
                    ' ALgRe values must be assigned after EmptyAuditLogVariables, or they would be
                    ' wiped.
                    AddGroupByFieldsPost(lstGrpSelFlds)
                    EmptyAuditLogVariables()
                    ALgReFirstFld = strActfld
                    Try
                        For ilstSelCnt1 = 0 To lvSelFlds.Items.Count - 1
                            If lvSelFlds.GetItemChecked(ilstSelCnt1) = True Then
                                ALgReSecFld = ALgReSecFld & lvSelFlds.Items(ilstSelCnt1).ToString & ","
                            End If
                        Next
                        ALgReSecFld = ALgReSecFld.TrimEnd(",")
                    Catch ex As Exception
                    End Try
                    Try
                        ' A new list is built for each field, holding only the checked input
                        ' fields.
                        gRESelFld_ToDis = New ArrayList
                        For ilstSelCnt1 = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(ilstSelCnt1) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(ilstSelCnt1).ToString)
                            End If
                        Next
                    Catch ex As Exception
                    End Try
                    ' The result binding reads its options from these gRe slots. gReRngFrom
                    ' carries the difference expressions, gReRngTo the Display_Condition,
                    ' gReIncrVal and gReintFld the display and group field lists, gRePeriodType
                    ' the count-only flag, and gReMinVal and gReMaxVal the Avg/Max/Min and
                    ' count/percentage flags.
                    gReRngFrom = ClassifyDiff
                    gReRngTo = Display_Condition
                    gReIncrVal = DisplayFlds
                    gReintFld = DisplayGrpFlds
                    gRePeriodType = OnlyCharacter
                    gReMinVal = GetAvgMaxMin
                    gReMaxVal = CountAndPercentage
                    gReFirstFld = "[" & strActfld & "]"
                    ' The ALgRe copies mirror the gRe values for the audit log.
                    ALgReFirstFld = gReFirstFld
                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReActualcond = gReActualcond
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgReIncrVal = gReIncrVal
                    ALgReintFld = gReintFld
                    ALgRePeriodType = gRePeriodType

                    ALgReCondtoDisp = gReCondtoDisp
                    ALgReActualcond = gReActualcond
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReActualFuncName = "Classify"
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                    GFName = "Classify"
                    ' For a background trend line run outside a template, the results grid is
                    ' emptied first.
                    If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                        Empty_Gridview_on_page_Load()
                    End If
                    ' Each listed workbook is processed through its window. If a window cannot be
                    ' activated, that workbook is skipped.
                    For z As Integer = 0 To eLambda_WorkbookNames.Count - 1
                        Dim strVariableWB As String = eLambda_WorkbookNames(z).ToString
                        Try
                            Globals.ThisAddIn.Application.Windows(strVariableWB).Activate()
                        Catch ex As Exception
                            Continue For
                        End Try
                        ' s is also the data source of the OLE DB connection opened earlier in the
                        ' field loop. Every classification field after the first therefore totals
                        ' from the workbook activated last here.
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        'Code to check specific worksheet exist in workbook or not
                        'Check worksheet code start
                        Dim MyArrayList As New ArrayList()
                        ' Sheet names are collected so each listed sheet can be checked first.
                        ' ArrayList.Contains compares with Equals, so this test is case-sensitive
                        ' despite Option Compare Text.
                        Try
                            For Each MyWorksheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                MyArrayList.Add(MyWorksheet.Name)
                            Next
                        Catch ex As Exception
                        End Try
                        For i As Integer = 0 To eLambda_WorksheetNames.Count - 1
                            Dim Str_VariableSheet As String = eLambda_WorksheetNames(i).ToString
                            If MyArrayList.Contains(Str_VariableSheet) = True Then
                            Else
                                ' A missing sheet jumps to sheetnotexist, which still ends the
                                ' progress bar and saves the workbook.
                                GoTo sheetnotexist
                            End If
                            'Code to check specific worksheet exist in workbook or not
                            'Check worksheet code end
                            WINCER_PF.processThread.Show("Loading """ & Str_VariableSheet & """ Results...Please Wait")
                            ' The "$" suffix makes the sheet name a table name in the OLE DB
                            ' queries.
                            tabname = Str_VariableSheet & "$"
                            ' Template, background trend line and background work runs are written
                            ' to the template log instead of being shown.
                            If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Or Svr_sCAAT_Work_In_Background = True Then
                                temp_GFunName = "Classify"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frmResults As New FrmNavigate
                                WINCER_PF.processThread.Show("Loading " & strActfld & " Field Results...Please Wait")
                                Dim res As FrmNavigate = frmResults
                                If Svr_sCAAT_Active = False Then
                                    ' FrmResultsEarlyBinding reports success as a Boolean, and the
                                    ' bound rows are then read from cDs.Tables(0). A harmonised
                                    ' sheet closes the form and stops the run.
                                    If FrmResultsEarlyBinding() Then
                                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                            Me.Close()
                                            GoTo nex

                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            ' AryClassifyFld and AryClassifyDel are cleared so
                                            ' they list only what the export below records. The
                                            ' sheet copy and delete steps rely on that.
                                            If Rb_ExcelSheet.Checked = True Then
                                                AryClassifyFld.Clear()
                                                AryClassifyDel.Clear()
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                                frmResults.LoadClassify()
                                                frmResults.ExportToExcel()
                                                ' The field, group and difference values are saved
                                                ' so the detailed pass can overwrite them and they
                                                ' can be put back afterwards.
                                                Dim strKeepFirstFld As String = gReFirstFld, strKeepSecFld As String = gReSecFld
                                                Dim strKeepGroupBy As String = gReGroupBy, strKeepDiff As String = ClassifyDiff
                                                Try
                                                    If Chk_DetailedResult.Checked = True Then
                                                        ' The workbook is saved first so that a query
                                                        ' against the workbook file can see the sheet just
                                                        ' exported.
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                                        ' The detailed pass reads the classify output sheet,
                                                        ' named by its first recorded name plus "$", using
                                                        ' its headers as fields. For field Region and
                                                        ' summarize field Amount these are ClassifyOn_Region
                                                        ' and SumOfAmount. The fields it replaces are put
                                                        ' back afterwards for the next sheet and field.
                                                        tabname = AryClassifyFld(0).ToString
                                                        tabname = tabname & "$"
                                                        gReFirstFld = "ClassifyOn_" & strActfld & Nothing
                                                        gReSecFld = Nothing
                                                        gReGroupBy = Nothing
                                                        ClassifyDiff = Nothing

                                                        For ilstSelCnt1 = 0 To lvSelFlds.Items.Count - 1
                                                            If lvSelFlds.GetItemChecked(ilstSelCnt1) = True Then
                                                                ' The detailed pass sums the exported "SumOf"
                                                                ' columns instead of the source fields.
                                                                gReSecFld = gReSecFld & "SumOf" & lvSelFlds.Items(ilstSelCnt1).ToString & ","
                                                            End If
                                                        Next
                                                        gReSecFld = gReSecFld.TrimEnd(",")
                                                        ' GFName tells the binding to run the detailed form.
                                                        ' It is set back to "Classify" after the detailed
                                                        ' pass.
                                                        GFName = "Detailed_Classify"
                                                        If FrmResultsEarlyBinding() Then
                                                            If cDs.Tables(0).Rows.Count = 0 Then
                                                                EndProgressBar()
                                                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                                GoTo nex
                                                            Else
                                                                DetailedClassify()
                                                            End If
                                                        End If
                                                        GFName = "Classify"
                                                    End If
                                                Catch ex As Exception
                                                    EndProgressBar()
                                                End Try
                                                gReFirstFld = strKeepFirstFld : gReSecFld = strKeepSecFld
                                                gReGroupBy = strKeepGroupBy : ClassifyDiff = strKeepDiff
                                                Try
                                                    ' The recorded output sheets, one to five of them,
                                                    ' are selected together and copied with no
                                                    ' destination. That copy creates a new workbook,
                                                    ' which becomes active, so the SaveAs writes the new
                                                    ' file.
                                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                                        Dim strSaveAs As String = ExcelSheetLoc_WBLocation
                                                        Dim intval As Integer = 0
                                                        NewFileName = ExcelSheetLoc_WBName
                                                        ' In eLambda mode the name is prefixed by sheet and
                                                        ' workbook position, so sheet "Data" in the first
                                                        ' workbook with name "Out" gives "Data_1_Out". This
                                                        ' keeps the files of each sheet and workbook apart.
                                                        If eLambda_Status = "True" Then NewFileName = Str_VariableSheet & "_" & (z + 1) & "_" & ExcelSheetLoc_WBName
                                                        intval = AryClassifyFld.Count
                                                        Select Case intval
                                                            Case 1
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select
                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy
                                                            Case 2
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select
                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy
                                                            Case 3
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select
                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy
                                                            Case 4
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select
                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy
                                                            Case 5
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select
                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy
                                                        End Select

                                                        ChDir(strSaveAs)
                                                        ' The location is joined to the name with no
                                                        ' separator added, so the location must end with
                                                        ' one.
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(strSaveAs + NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)
                                                    End If
                                                Catch ex As Exception
                                                    EndProgressBar()
                                                End Try
                                                Try
                                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                                        ' The processed workbook is reactivated through its
                                                        ' listed window, because the copy left
                                                        ' the new workbook active. The sheets in
                                                        ' AryClassifyDel are deleted there.
                                                        Globals.ThisAddIn.Application.Windows(strVariableWB).Activate()
                                                        ' With alerts off, Excel deletes each sheet in
                                                        ' AryClassifyDel without asking for confirmation.
                                                        For i1 As Integer = 0 To AryClassifyDel.Count - 1
                                                            Dim strSheetOrg As String = Nothing
                                                            strSheetOrg = AryClassifyDel(i1).ToString()
                                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                                            Globals.ThisAddIn.Application.Sheets(strSheetOrg).Delete()
                                                        Next
                                                        ' Outside eLambda the new workbook is brought back
                                                        ' to the front when processing ends.
                                                        If eLambda_Status <> "True" Then Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                                    End If
                                                Catch ex As Exception
                                                    EndProgressBar()
                                                End Try
                                            End If
                                        End If
                                    Else
                                        ' Binding failed: the binding's error text is shown and
                                        ' the run stops.
                                        EndProgressBar()
                                        MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GoTo nex
                                    End If

                                End If
                                Try
                                    If Sampling_BySelection_ByCharacter = True Then
                                        ' Sampling by character drops the third result column
                                        ' (index 2) before the results are shown or exported.
                                        cDs.Tables(0).Columns.RemoveAt(2)
                                    End If
                                Catch ex As Exception
                                End Try
                                ' A single field goes through the trend filter when it is enabled.
                                ' With several fields, each one is logged here, and exported
                                ' here unless it was already exported to a worksheet above.
                                If cboAnalysisClassifyClassification.CheckedItems.Count = 1 Then
                                    '*************
                                    'Trendline
                                    '*************
                                    If TrendLineStatus = True Then
                                        Dim dtnew As DataTable
                                        ' The bound table is copied before cDs is replaced, so the
                                        ' filter works on the copy. The new DataSet ends with
                                        ' exactly one table, filtered or not.
                                        dtnew = cDs.Tables(0).Copy
                                        cDs = New DataSet
                                        If Chk_Count_Occurrence.Checked = True Then
                                            ' With gReFirstFld "[Region]" and a value of 5 the
                                            ' filter reads "[CountOfRegion]  >5", with the typed
                                            ' value inserted as is. When no row passes, or the value
                                            ' cannot be compared, an empty table is kept and no
                                            ' records are reported.
                                            Dim trRows() As DataRow = {}
                                            Try
                                                trRows = dtnew.Select("[CountOf" & gReFirstFld.Replace("[", "").Replace("]", "").TrimEnd(" ") & "]  >" & txt_TrConditionVal.Text)
                                            Catch ex As Exception
                                            End Try
                                            If trRows.Length = 0 Then
                                                EndProgressBar()
                                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                ' Clone keeps the columns but no rows, so later code
                                                ' still finds a table at index 0.
                                                dtnew = dtnew.Clone()
                                            Else
                                                dtnew = trRows.CopyToDataTable()
                                            End If
                                            cDs.Tables.Add(dtnew)
                                        Else
                                            cDs.Tables.Add(dtnew)
                                        End If
                                    ElseIf Rb_ResultForm.Checked Then
                                        ' The result form option (the default) shows the results, as FormAnalysisClassify's OK does.
                                        EndProgressBar()
                                        ' The row count is logged before the result form is shown
                                        ' modally.
                                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                                        frmResults.ShowDialog()
                                    End If

                                Else
                                    EndProgressBar()
                                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                                    ' Exported here when the Excel sheet option is off, or when
                                    ' the server mode skipped the binding and export block above.
                                    If Rb_ExcelSheet.Checked = False Or Svr_sCAAT_Active = True Then
                                    frmResults.LoadClassify()
                                    frmResults.ExportToExcel()
                                    End If
                                End If
                                res = Nothing
                                Me.Cursor = Cursors.Default
                            End If
                            ' Autofit and the A1 selection apply to whichever sheet is active
                            ' after the export.
                            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
sheetnotexist:
                            ' Each sheet, whether processed or skipped, ends with the progress bar
                            ' stopped and the workbook saved.
                            EndProgressBar()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next
                        ' The active workbook is saved again once all listed sheets of this
                        ' workbook are done.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next
                Catch ex As Exception
                    ' Any error in a field's run closes the form, shows both the exception text
                    ' and the binding's error text, and stops all remaining fields.
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Me.Close()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo nex
                End Try
                ' The cursor is reset after each classification field.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Next
        Catch ex As Exception
        End Try
nex:
        ' Every early exit lands here, so the progress bar stops and Excel alerts and screen
        ' updating come back on.
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    ' The option handlers, as Frm_ClassifyTestNewLogic has them.
    Private Sub Chk_AvgMaxMin_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_AvgMaxMin.CheckedChanged
        ' Maximum variances can be chosen only with Avg/Max/Min. Turning Avg/Max/Min off also
        ' clears it.
        If (Chk_AvgMaxMin.Checked = True) Then
            Chk_MaximumVariances.Enabled = True
        ElseIf (Chk_AvgMaxMin.Checked = False) Then
            Chk_MaximumVariances.Checked = False
            Chk_MaximumVariances.Enabled = False
        End If
    End Sub
    Private Sub Chk_Between_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Between.CheckedChanged
        ' Checking Between forces the Enter option and offers "Between" in CboInteger. Unchecking
        ' removes it again. The event fires only on a change, so adds and removes alternate.
        If (Chk_Between.Checked = True) Then
            Rb_Enter.Checked = True
            CboInteger.Items.Add("Between")
        ElseIf (Chk_Between.Checked = False) Then
            CboInteger.Items.Remove("Between")
        End If
    End Sub
    Private Sub Rb_DefaultCondition_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_DefaultCondition.CheckedChanged
        ' A default condition sets both the compute and the comparison options to default, so the
        ' run reads "Default" for Display_Condition.
        If (Rb_DefaultCondition.Checked = True) Then
            Rb_ComputeDefault.Checked = True
            Rb_Comp_Default.Checked = True
        End If
    End Sub
    Private Sub Rb_ResultCondition_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ResultCondition.CheckedChanged
        ' A result condition sets both options to the result form, so the run reads "ResultForm"
        ' for Display_Condition.
        If (Rb_ResultCondition.Checked = True) Then
            Rb_ComputeFromResult.Checked = True
            Rb_Comp_FromResults.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' OK runs the classification with the options chosen (eLambda_Classify_Function).
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' Outside eLambda (which fills these lists) the run is on the active workbook and sheet.
        If eLambda_Status <> "True" Then
            eLambda_WorkbookNames.Clear() : eLambda_WorkbookNames.Add(Globals.ThisAddIn.Application.ActiveWorkbook.Name)
            eLambda_WorksheetNames.Clear() : eLambda_WorksheetNames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
        End If
        ' With the lists filled, the run covers every listed workbook and sheet.
        eLambda_Classify_Function()
    End Sub
End Class

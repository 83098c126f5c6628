' Runs the classify step: it reads the form's options, turns them into query fragments and flag
' strings, stores them in shared fields, and then produces results for each chosen workbook and
' worksheet. eLambda_GroupBy_Function first checks the output settings. It then builds, once, the
' compare condition, the null-safe difference expressions and the count and percentage flags, and
' loops over the checked classification fields. Each pass rebuilds the WHERE clause and copies its
' settings into the gRe* and ALgRe* fields. It then walks eLambda_WorkbookNames and
' eLambda_WorksheetNames, pointing s and tabname at each workbook file and sheet before binding
' and exporting results or logging a template step. cmdOK_Click fills those two lists with the
' active workbook and sheet when no eLambda run has filled them, then calls the main method.
' Option Compare Text makes each string = and <> test in this file ignore case.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Management
Imports WINCER_HtmlTextEditor.TextEditorControl
Imports SolroTix.Frm_Extraction

Partial Public Class Frm_ClassifyTestNewLogic
    Inherits Form

    ''' <summary>
    ''' eLambda_WorkbookNames and eLambda_WorksheetNames must already be filled before this runs,
    ''' since the result loops walk only those names; cmdOK_Click fills them outside an eLambda run.
    ''' </summary>
    Private Sub eLambda_GroupBy_Function()
        ' Alerts and screen updating stay off for the whole run. The nex label at the end turns
        ' them back on, and the early Exit Sub for a harmonised sheet restores them itself.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' Later message paths call EndProgressBar before showing a box, and the count-only "Yes"
        ' answer restarts the bar.
        Call STartProgressBar()
        Try
            ' New-workbook output needs both a save location and a workbook name. The location is
            ' checked first, and either gap shows a message and jumps to nex before any query is
            ' built.
            If Rb_ExcelSheet.Checked = True Then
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
            ' Chart placement flags: worksheet output takes the new-sheet and below-data flags
            ' from their radio buttons, while form display clears both. If neither Rb_WorkSheet
            ' nor Rb_DisplayForm is checked, all three flags keep their earlier values.
            If rb_Chart.Checked = True Then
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
            ' Each item of lstAuthMatchingNumFlds is one condition clause. The joined result
            ' becomes Classify_CompareCond, which is merged into each pass's WHERE clause further
            ' down.
            Dim CaptureClassifyCondition As String = Nothing
            Classify_CompareCond = Nothing
            Try
                For i As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                    CaptureClassifyCondition = CaptureClassifyCondition & lstAuthMatchingNumFlds.Items(i).ToString() & " AND "
                Next
                ' These five TrimEnd calls strip the trailing " AND " from the joined conditions.
                ' Example: "X>0 AND Y<5 AND " becomes "X>0 AND Y<5". Each call removes every
                ' trailing copy of its one character, in this order. With no items the string is
                ' still Nothing and is read as empty, so Classify_CompareCond stays Nothing and
                ' the DisplayFlds trims below still run.
                CaptureClassifyCondition = If(CaptureClassifyCondition, "").TrimEnd(" ")
                CaptureClassifyCondition = CaptureClassifyCondition.TrimEnd("D")
                CaptureClassifyCondition = CaptureClassifyCondition.TrimEnd("N")
                CaptureClassifyCondition = CaptureClassifyCondition.TrimEnd("A")
                CaptureClassifyCondition = CaptureClassifyCondition.TrimEnd(" ")
                If CaptureClassifyCondition <> "" Then Classify_CompareCond = CaptureClassifyCondition
                ' Only trailing commas are removed from DisplayFlds and DisplayGrpFlds. If
                ' DisplayFlds is Nothing, TrimEnd throws and the empty Catch leaves DisplayGrpFlds
                ' as it was.
                DisplayFlds = DisplayFlds.TrimEnd(",")
                DisplayGrpFlds = DisplayGrpFlds.TrimEnd(",")
            Catch ex As Exception

            End Try
            ' Display_Condition decides whether the direct Sum query uses the WHERE clause:
            ' "Default" appends gReActualcond, while "ResultForm" queries the whole sheet. It is
            ' handed on as gReRngTo. With neither option checked it keeps its earlier value.
            If Rb_Comp_FromResults.Checked = True Then
                Display_Condition = "ResultForm"
            ElseIf Rb_Comp_Default.Checked = True Then
                Display_Condition = "Default"
            End If
        Catch ex As Exception

        End Try

        Try
            ' These flags are kept as the strings "True" and "False", not Booleans, so any reader
            ' compares text.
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

        Try
            ' "Yes" here means no summary field is checked. The per-pass block then skips the Sum
            ' query and the building of gReSecFld entirely.
            If lvSelFlds.CheckedItems.Count = 0 Then
                OnlyCharacter = "Yes"
            Else
                OnlyCharacter = "No"
            End If

            ' Both boxes give "CountPercentage", count alone gives "Count", and neither gives
            ' "Null". Percentage alone matches no branch, so the field keeps its earlier value.
            ' That value is added to gLowerBound for each pass.
            If Chk_ClassifyCount.Checked = True And Chk_ClassifyPercentange.Checked = True Then
                Classify_CountPercentage = "CountPercentage"
            ElseIf Chk_ClassifyCount.Checked = True Then
                Classify_CountPercentage = "Count"
            ElseIf Chk_ClassifyCount.Checked = False And Chk_ClassifyPercentange.Checked = False Then
                Classify_CountPercentage = "Null"
            End If
        Catch ex As Exception

        End Try
        ' "True" when either percentage box is checked. It is passed on as gReMaxVal.
        If Chk_Count_Percentage.Checked = False And Chk_Cal_Percentage.Checked = False Then
            CountAndPercentage = "False"
        Else
            CountAndPercentage = "True"
        End If

        Try
            Dim temp As String = Nothing
            ' Each difference expression is split on single spaces. Operator tokens are kept, and
            ' each operand is wrapped so that a null counts as 0. Example: "(A + B)" gives the
            ' tokens "(A", "+" and "B)", and so the text "(IIF(IsNull(A),0,A) +
            ' IIF(IsNull(B),0,B)) ".
            For K As Integer = 0 To lstDifferenceFlds.Items.Count - 1
                Dim DiffFld As String = lstDifferenceFlds.Items(K).ToString()
                Dim TrimFld() As String = DiffFld.Split(" ")
                temp = Nothing

                For j As Integer = 0 To TrimFld.Count - 1
                    Dim SplitFld As String = TrimFld(j)
                    If SplitFld = "+" Or SplitFld = "-" Or SplitFld = "*" Or SplitFld = "/" Then
                        temp = temp & SplitFld & " "
                    ElseIf SplitFld.Contains("(") = True Then
                        temp = temp & "(IIF(IsNull(" & SplitFld.TrimStart("(") & ")," & "0," & SplitFld.TrimStart("(") & ") "
                    ElseIf SplitFld.Contains(")") = True Then
                        temp = temp & "IIF(IsNull(" & SplitFld.TrimEnd(")") & ")," & "0," & SplitFld.TrimEnd(")") & ")) "
                    Else
                        temp = temp & "IIF(IsNull(" & SplitFld & ")," & "0," & SplitFld & ") "
                    End If
                Next
                ' Both compute options produce the same Round(Sum(...),2) wrapper. With neither
                ' checked, the null-safe expression is used unsummed.
                If Rb_ComputeDefault.Checked = True Then
                    temp = "Round(Sum(" & temp & "),2)"
                ElseIf Rb_ComputeFromResult.Checked = True Then
                    temp = "Round(Sum(" & temp & "),2)"
                End If
                ' The column alias is the expression as typed with every space removed. Example:
                ' "(A + B)" becomes the alias [(A+B)].
                Dim DifFldwithoutSpaces As String = DiffFld
                Try
                    DifFldwithoutSpaces = DifFldwithoutSpaces.Replace(" ", "")
                Catch ex As Exception

                End Try
                ' Each expression appends "Round(Sum(...),2) As [alias]," to DiffQry. ClassifyDiff
                ' is that list without its last comma and is sent on as gReRngFrom. When DiffQry
                ' is Nothing, TrimEnd throws, the Catch swallows it, and ClassifyDiff keeps its
                ' earlier value.
                DiffQry = DiffQry & temp & " As" & "" & " [" & DifFldwithoutSpaces & "]" & ","
            Next

            ClassifyDiff = DiffQry.TrimEnd(",")
        Catch ex As Exception
        End Try

        Try
            Dim sheetname As String = Nothing
            Dim WorkBookname As String = Nothing
            WorkBookname = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' The active sheet's name is the first entry in AryClassifyFld. In Excel-sheet output
            ' the list is cleared before each export, so this entry only matters for paths that
            ' skip that export.
            sheetname = Globals.ThisAddIn.Application.ActiveSheet.Name
            AryClassifyFld.Add(sheetname)
            ' There is one pass per checked classification field. Each pass resets the globals,
            ' rebuilds the WHERE clause and settings, and runs over every workbook and sheet pair.
            For m As Integer = 0 To cboAnalysisClassifyClassification.CheckedItems.Count - 1

                Dim ClassifyFld As String = Nothing
                ClassifyFld = cboAnalysisClassifyClassification.CheckedItems(m).ToString
                ClassifyFldName = "Classify_" & ClassifyFld
                Try
                    ' EmptyGlobalVariables runs before this pass sets its own values, so the
                    ' assignments below are the ones the result code sees. If it fails, a message
                    ' is shown but the pass carries on.
                    Call EmptyGlobalVariables()
                Catch ex As Exception
                    EndProgressBar()
                    MessageBox.Show("Error in Empty Global Variables.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
                Try
                    ' Ascending gives "Yes" and descending gives "No". If neither is checked,
                    ' Align_Format keeps its earlier value.
                    If Rb_Ascending.Checked = True Then
                        Align_Format = "Yes"
                    ElseIf Rb_Descending.Checked = True Then
                        Align_Format = "No"
                    End If
                    If Chk_AvgMaxMin.Checked = True Then
                        GetAvgMaxMin = "Yes"
                    Else
                        GetAvgMaxMin = "No"
                    End If
                Catch ex As Exception

                End Try
                Dim temptab As String = tabname

                gReActualcond = Nothing

                ' The four branches combine the free-text condition with the sc_no range. Example:
                ' a From of 1 and a To of 50 with no condition give " WHERE  sc_no BETWEEN 1 AND
                ' 50", and the condition Amt>100 with OptAll gives " WHERE Amt>100". gReCondtoDisp
                ' holds only the typed text, never the range. With neither option checked,
                ' gReActualcond stays Nothing.
                If OptAll.Checked = True And Trim(txtCondition.Text) = "" Then

                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing

                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> "" Then

                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)

                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = "" Then

                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & " " & "sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text


                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> "" Then

                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND " & " " & "sc_no" & " BETWEEN " & _
                     txtFrom.Text & " AND " & txtTo.Text
                End If
                ' The compare conditions are added to the clause above, or start one of their own.
                ' Example: " WHERE Amt>100" plus "X>0 AND Y<5" gives " WHERE Amt>100 AND X>0 AND
                ' Y<5", and with no clause it gives " WHERE X>0 AND Y<5".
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
                    Dim i As Integer
                    Dim CountOnly As Boolean = False
                    ' The Sum query and the summed field list are built only when summary fields
                    ' are checked and the run is not a sampling-by-character one.
                    If OnlyCharacter = "Yes" Or Sampling_BySelection_ByCharacter = True Then

                    Else

                        Dim CheckAtleastOne As Integer = 0

                        For r As Integer = 0 To lvSelFlds.Items.Count - 1
                            If lvSelFlds.GetItemChecked(r) = True Then
                                CheckAtleastOne = 1
                            End If
                        Next

                        If CheckAtleastOne <> 1 Then
                            EndProgressBar()
                            ' "Yes" sets CountOnly, which skips the Sum query and field lists and
                            ' goes on with the pass. "No" ends the run through nex unless sampling
                            ' by character is on.
                            Dim ress = MessageBox.Show("Do you want to perform classify on count only. " & vbCrLf & _
                                                       " Click ""Yes"" to Perform." & vbCrLf & _
                                                       " Click ""No"" to Exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                            If ress = Windows.Forms.DialogResult.Yes Then
                                STartProgressBar()
                                CountOnly = True
                            ElseIf ress = Windows.Forms.DialogResult.No Then
                                If Sampling_BySelection_ByCharacter = False Then
                                    EndProgressBar()
                                    MessageBox.Show("Please select a Field to Summarize On", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Show()
                                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                    GoTo nex
                                End If
                            End If
                        End If

                        If CountOnly = False Then
                            If Sampling_BySelection_ByCharacter = False Then
                                If lvSelFlds.Items.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("Please select a Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Show()
                                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                    GoTo nex
                                End If
                            End If

                            Dim sFldname As String = ""
                            Dim arySelField As New ArrayList
                            Dim sSumFields As String = ""
                            Dim sAddFields As String = ""
                            ' A checked grouping field that equals the classification field stops
                            ' the whole run. Under Option Compare Text, "region" and "Region"
                            ' count as equal here.
                            For j As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                                If lstGrpSelFlds.GetItemChecked(j) = True Then
                                    If ClassifyFld = lstGrpSelFlds.Items.Item(j) Then
                                        EndProgressBar()
                                        MessageBox.Show("Cannot Group By Field " & ClassifyFld, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        DialogResult = Windows.Forms.DialogResult.None
                                        GoTo nex
                                    End If
                                End If
                            Next

                            ' Example: checked fields Amt and Qty give sSumFields
                            ' "(sum([Amt])),(sum([Qty]))" once the last comma is trimmed.
                            For i = 0 To lvSelFlds.Items.Count - 1
                                If lvSelFlds.GetItemChecked(i) = True Then
                                    Dim selfld As String = lvSelFlds.Items(i).ToString()
                                    sSumFields = sSumFields & "(" & "sum" & "([" & selfld & "])),"
                                    sAddFields = sAddFields & ",[" & lvSelFlds.Items(i) & "]"
                                End If
                            Next
                            sSumFields = sSumFields.TrimEnd(",")
                            sAddFields = sAddFields.TrimEnd(",")
                            Dim finalQuery As String = Nothing
                            ' When Svr_sCAAT_Active is False, the Sum query runs directly through
                            ' ACE OLEDB. The demo flag opens a local Access file. Otherwise the
                            ' workbook path in s is opened as Excel with a header row, and tabname
                            ' is the sheet table.
                            If Server_Connection.Svr_sCAAT_Active = False Then
                                Dim Cons As OleDbConnection = Nothing

                                Try
                                    If Display_Condition = "Default" Then
                                        ' If Display_Condition is neither value, finalQuery stays
                                        ' Nothing, so the command fails and the Catch only closes
                                        ' the connection.
                                        finalQuery = "Select" & " " & sSumFields & " " & "from" & " [" & tabname & "]" & " " & gReActualcond & " "
                                    ElseIf Display_Condition = "ResultForm" Then
                                        finalQuery = "Select" & " " & sSumFields & " " & "from" & " [" & tabname & "]"
                                    End If
                                    If gREeCAATDemo = True Then
                                        Cons = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                                    Else
                                        Cons = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    End If
                                    Cons.Open()
                                    Dim CMD As New OleDbCommand(finalQuery, Cons)
                                    CMD.CommandType = CommandType.Text
                                    ' Only the first column of the last row read is kept in
                                    ' resultqry, and a DBNull is stored as 0. An aggregate Sum
                                    ' like this returns one row.
                                    Dim resultSets As OleDbDataReader = CMD.ExecuteReader()
                                    While resultSets.Read()
                                        If resultSets.Item(0) Is DBNull.Value Then
                                            resultqry = 0
                                        Else
                                            resultqry = resultSets.Item(0).ToString
                                        End If
                                    End While
                                    resultSets.Close()
                                    CMD.Cancel()
                                    Cons.Close()
                                Catch ex As Exception
                                    Cons.Close()
                                End Try

                            End If

                            ' gReFirstFld is the bracketed classification field. gReSecFld gets
                            ' the checked summary names joined by commas, e.g. "Amt,Qty", appended
                            ' to whatever it already held.
                            gReFirstFld = "[" & ClassifyFld & "]"
                            For i = 0 To lvSelFlds.Items.Count - 1
                                If lvSelFlds.GetItemChecked(i) = True Then
                                    gReSecFld = gReSecFld & lvSelFlds.Items(i).ToString() & ","
                                End If
                            Next
                            gReSecFld = gReSecFld.TrimEnd(",")
                        End If
                    End If

                    ' Group fields are handed on before the audit-log fields are emptied and
                    ' refilled from this pass's values below.
                    AddGroupByFieldsPost(lstGrpSelFlds)
                    EmptyAuditLogVariables()
                    ALgReFirstFld = ClassifyFld
                    Try
                        For i = 0 To lvSelFlds.Items.Count - 1
                            If lvSelFlds.GetItemChecked(i) = True Then
                                ALgReSecFld = ALgReSecFld & lvSelFlds.Items(i).ToString() & ","
                            End If
                        Next
                        ALgReSecFld = ALgReSecFld.TrimEnd(",")
                    Catch ex As Exception

                    End Try
                    Try
                        ' The list is replaced for each pass with just the input fields checked
                        ' now.
                        gRESelFld_ToDis = New ArrayList
                        For i = 0 To Lst_SelInputFld.Items.Count - 1
                            If Lst_SelInputFld.GetItemChecked(i) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ' These general-purpose gRe* fields carry this pass's settings under other
                    ' names: the difference expressions, the display condition, the display and
                    ' group field lists, the character-only flag, the avg/max/min flag and the
                    ' count-and-percentage flag.
                    gReRngFrom = ClassifyDiff
                    gReRngTo = Display_Condition
                    gReIncrVal = DisplayFlds
                    gReintFld = DisplayGrpFlds
                    gRePeriodType = OnlyCharacter
                    gReMinVal = GetAvgMaxMin
                    gReMaxVal = CountAndPercentage
                    ' gLowerBound gains one entry per pass, while ALgLowerBound below reads index
                    ' 0 of the list.
                    gLowerBound.Add(Classify_CountPercentage)
                    gReFirstFld = "[" & ClassifyFld & "]"
                    ' The ALgRe* fields are audit-log copies of the same values. ALgReFirstFld is
                    ' overwritten here with the bracketed form set above.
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
                    ALgLowerBound = gLowerBound(0).ToString()
                    ALgReActualFuncName = "Classify"
                    ' The form is closed before results are produced, but the method keeps running
                    ' and still reads the form's controls below.
                    Close()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    GFName = "Classify"
                    ' The grid is emptied only for a background trend-line run that is not a
                    ' template run.
                    If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                        Empty_Gridview_on_page_Load()
                    End If

                    ' For each listed workbook, its window is activated and its full path goes
                    ' into s, which is the Data Source of the direct OLEDB query. Its sheet names
                    ' are collected so that listed sheets missing from this workbook are skipped.
                    For a As Integer = 0 To eLambda_WorkbookNames.Count - 1

                        Dim LambdaWorkbookName As String = eLambda_WorkbookNames(a).ToString
                        Try
                            ' If the window cannot be activated, this workbook is skipped.
                            Globals.ThisAddIn.Application.Windows(LambdaWorkbookName).Activate()
                        Catch ex As Exception
                            Continue For
                        End Try
                        Dim selwb As String = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                        s = selwb

                        Dim sheetnames As New ArrayList
                        Try
                            For Each ggwork As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                sheetnames.Add(ggwork.Name)
                            Next
                        Catch ex As Exception

                        End Try
                        For b As Integer = 0 To eLambda_WorksheetNames.Count - 1
                            Dim WorksheetName As String = eLambda_WorksheetNames(b).ToString
                            If sheetnames.Contains(WorksheetName) = True Then
                                WINCER_PF.processThread.Show("Loading """ & WorksheetName & """ Results...Please Wait")
                                ' The "$" suffix gives the table name form used for a worksheet
                                ' through the Excel OLEDB provider, e.g. "Data$".
                                tabname = WorksheetName & "$"

                                ' Template, trend-line and background modes show no results here.
                                ' They record the Classify step with AddTo_TemplateLog(1) instead.
                                If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Then
                                    temp_GFunName = "Classify"
                                    AddTo_TemplateLog(1)
                                ElseIf Server_Connection.Svr_sCAAT_Work_In_Background = True Then
                                    temp_GFunName = "Classify"
                                    AddTo_TemplateLog(1)
                                Else

                                    ' In the interactive path, FrmResultsEarlyBinding must return
                                    ' True, leaving the result in cDs. A harmonised sheet ends the
                                    ' whole method, zero rows only show a message, and otherwise
                                    ' Excel-sheet output exports through FrmNavigate.
                                    Dim display As New FrmNavigate
                                    STartProgressBar()
                                    With display
                                        If Server_Connection.Svr_sCAAT_Active = False Then
                                            If FrmResultsEarlyBinding() = True Then
                                                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                                    Me.Close()
                                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                                    Exit Sub
                                                ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Else
                                                    If Rb_ExcelSheet.Checked = True Then
                                                        ' Both lists are cleared so that only sheet names
                                                        ' recorded during this export are copied or deleted
                                                        ' below.
                                                        AryClassifyFld.Clear()
                                                        AryClassifyDel.Clear()
                                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                                        .LoadClassify()
                                                        .ExportToExcel()
                                                        Try
                                                            If Chk_DetailedResult.Checked = True Then
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                                                ' This reads the first sheet name recorded by the
                                                                ' export as the table for the detailed pass. If the
                                                                ' export recorded none, the index throws and the
                                                                ' empty Catch skips the detailed pass.
                                                                ' The fields it replaces are put back afterwards for
                                                                ' the next sheet.
                                                                Dim KeepFirstFld As String = gReFirstFld, KeepSecFld As String = gReSecFld
                                                                Dim KeepGroupBy As String = gReGroupBy, KeepDiff As String = ClassifyDiff
                                                                tabname = AryClassifyFld.Item(0).ToString
                                                                tabname = tabname & "$"
                                                                ' The detailed pass reads the exported sheet, so the
                                                                ' field names switch to its column names,
                                                                ' ClassifyOn_ plus the field.
                                                                gReFirstFld = "ClassifyOn_" & ClassifyFld & ""
                                                                gReSecFld = Nothing
                                                                gReGroupBy = Nothing
                                                                ClassifyDiff = Nothing
                                                                For z As Integer = 0 To lvSelFlds.Items.Count - 1
                                                                    If lvSelFlds.GetItemChecked(z) = True Then
                                                                        ' Example: checked fields Amt and Qty give
                                                                        ' "SumOfAmt,SumOfQty", the summed column names in
                                                                        ' the exported sheet.
                                                                        gReSecFld = gReSecFld & "SumOf" & lvSelFlds.Items(z).ToString() & ","
                                                                    End If
                                                                Next
                                                                gReSecFld = gReSecFld.TrimEnd(",")
                                                                ' GFName tells the second binding to run the
                                                                ' detailed variant. A zero-row detailed result ends
                                                                ' the whole run through nex, before GFName and the
                                                                ' saved fields are put back.
                                                                GFName = "Detailed_Classify"
                                                                If FrmResultsEarlyBinding() = True Then

                                                                    If cDs.Tables(0).Rows.Count = 0 Then
                                                                        EndProgressBar()
                                                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                                        GoTo nex
                                                                    Else
                                                                        DetailedClassify()
                                                                    End If
                                                                End If
                                                                GFName = "Classify"
                                                                gReFirstFld = KeepFirstFld : gReSecFld = KeepSecFld
                                                                gReGroupBy = KeepGroupBy : ClassifyDiff = KeepDiff
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        Try
                                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                                Dim Location As String = ExcelSheetLoc_WBLocation
                                                                NewFileName = ExcelSheetLoc_WBName
                                                                ' In an eLambda run the file name gets the sheet
                                                                ' name and the 1-based workbook position. Example:
                                                                ' sheet "Data" in the second workbook with the name
                                                                ' "Out.xlsx" gives "Data_2_Out.xlsx".
                                                                If eLambda_Status = "True" Then NewFileName = WorksheetName & "_" & (a + 1) & "_" & ExcelSheetLoc_WBName
                                                                ' Copy on a group of sheets puts them all into one
                                                                ' new workbook, which becomes the active one, so the
                                                                ' SaveAs below writes that copy. Counts of 1 to 5
                                                                ' recorded sheets are handled.
                                                                Select Case AryClassifyFld.Count
                                                                    Case 1
                                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                                    Case 2
                                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                                                    Case 3
                                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select()
                                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()
                                                                    Case 4
                                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select()
                                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                                                                    Case 5
                                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select()
                                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                                                                End Select
                                                                ChDir(Location)
                                                                ' The path is Location and NewFileName joined with
                                                                ' nothing between, e.g. "C:\Out\" and
                                                                ' "Data_2_Out.xlsx". The file is written in the
                                                                ' OpenXML workbook format, and the last argument,
                                                                ' CreateBackup, is False.
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Location & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False)
                                                            End If
                                                        Catch ex As Exception
                                                            ' If copying or saving fails, the message is shown,
                                                            ' the source workbook is brought back to the front,
                                                            ' and the next sheet is processed.
                                                            EndProgressBar()
                                                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                            Globals.ThisAddIn.Application.Windows(LambdaWorkbookName).Activate()
                                                            Continue For
                                                        End Try
                                                        Try
                                                            ' After the copy, the result sheets listed in
                                                            ' AryClassifyDel are deleted from the workbook just
                                                            ' processed, and (not in an eLambda run, where later
                                                            ' sheets export into the source) the new workbook is
                                                            ' activated again.
                                                            ' DisplayAlerts is False so Excel does not ask to
                                                            ' confirm each delete.
                                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                                Globals.ThisAddIn.Application.Windows(LambdaWorkbookName).Activate()
                                                                For cnt As Integer = 0 To AryClassifyDel.Count - 1
                                                                    Dim DelShName As String = Nothing
                                                                    DelShName = AryClassifyDel(cnt).ToString
                                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                                    Globals.ThisAddIn.Application.Sheets(DelShName).Delete()
                                                                Next
                                                                If eLambda_Status <> "True" Then Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                    End If
                                                End If
                                            Else
                                                EndProgressBar()
                                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                GoTo nex
                                            End If
                                        End If
                                        If Sampling_BySelection_ByCharacter = True Then
                                            ' In a sampling-by-character run, the third column of
                                            ' the result table is removed before any further use.
                                            cDs.Tables(0).Columns.RemoveAt(2)
                                        End If
                                        ' With exactly one classification field and
                                        ' TrendLineStatus on, cDs is rebuilt to hold one table and
                                        ' nothing is exported here. With more fields, the row
                                        ' count goes to the audit log, then the result is loaded
                                        ' and exported.
                                        If cboAnalysisClassifyClassification.CheckedItems.Count = 1 Then
                                            If TrendLineStatus = True Then
                                                ' The table is copied because a DataTable can belong
                                                ' to only one DataSet. The copy, the filtered
                                                ' CopyToDataTable result and the Clone are all
                                                ' detached, so they can be added to the new DataSet.
                                                Dim lTable As DataTable = cDs.Tables(0).Copy()
                                                cDs = New DataSet()

                                                Dim mTable As DataTable = Nothing
                                                If Chk_Count_Occurrence.Checked = True Then
                                                    ' This keeps only rows whose CountOf<field> is above
                                                    ' the threshold. Example: "[Region]" and "5" give
                                                    ' the filter "[CountOfRegion]  >5". When no row
                                                    ' matches, or the threshold is not a number, an empty
                                                    ' table is kept and no records are reported.
                                                    Dim trRows() As DataRow = {}
                                                    Try
                                                        trRows = lTable.Select("[CountOf" & gReFirstFld.Replace("[", "").Replace("]", "").TrimEnd(" ") & "]  >" & txt_TrConditionVal.Text)
                                                    Catch ex As Exception
                                                    End Try
                                                    If trRows.Length = 0 Then
                                                        EndProgressBar()
                                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                        mTable = lTable.Clone()
                                                    Else
                                                        mTable = trRows.CopyToDataTable()
                                                    End If
                                                Else
                                                    mTable = lTable
                                                End If
                                                cDs.Tables.Add(mTable)
                                            End If
                                        Else
                                            EndProgressBar()
                                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                                            .LoadClassify()
                                            .ExportToExcel()
                                        End If
                                    End With
                                    Me.Cursor = Cursors.Default
                                End If
                            End If
                            ' The active workbook is saved after each listed sheet and again after
                            ' each workbook.
                            EndProgressBar()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next
                Catch ex As Exception
                    ' Any error in a pass closes the form, shows the exception text and then
                    ' WINCER_Err_Msg, and ends the run through nex.
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Close()
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    GoTo nex
                End Try
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            Next
        Catch ex As Exception
        End Try
        ' Restores the Excel settings that were turned off at the start of the run; refusals
        ' and early ends come here too.
nex:
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' OK runs the classification with the options chosen (eLambda_GroupBy_Function).
    ''' </summary>
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        ' Outside eLambda (which fills these lists) the run is on the active workbook and sheet.
        If eLambda_Status <> "True" Then
            ' Each list gets a single entry, so the workbook and sheet loops run once. Because of
            ' Option Compare Text, eLambda_Status "true" also counts as an eLambda run here.
            eLambda_WorkbookNames.Clear() : eLambda_WorkbookNames.Add(Globals.ThisAddIn.Application.ActiveWorkbook.Name)
            eLambda_WorksheetNames.Clear() : eLambda_WorksheetNames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
        End If
        eLambda_GroupBy_Function()
    End Sub
End Class

' Runs the compute-and-compare step of an Excel add-in form. It reads the form's lists and options
' and builds SQL fragments: a WHERE clause from a free condition, an sc_no range and matching
' conditions, plus difference expressions that treat nulls as zero. These fragments go into shared
' global variables and their audit-log copies. It then closes the form, and for each named
' workbook and each named worksheet in it, either logs a template entry or calls
' FrmResultsEarlyBinding and has a FrmNavigate instance load and export the results. In
' new-workbook mode the produced sheets are copied into a saved workbook and removed from the
' source. Option Compare Text makes the string = tests here, such as against "Yes" or "New_WB",
' case-insensitive.
Option Compare Text

Imports WINCER_GRD.GlobalVariables
Imports WINCER_PF.processThread
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports WINCER_GRD
imports p = System.Windows.Forms

Partial Public Class Frm_Compute_Compare
    Inherits System.Windows.Forms.Form

    Private Sub eLambda_ComputeAndCompare_Function()
        ' Alerts and screen updating stay off for the whole run; every Exit Sub below turns them
        ' back on first.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()

        For index As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1 Step 1
            ComputeCompareFld = lstGrpSelFlds.CheckedItems(0).ToString
        Next

        If (Rb_ExcelSheet.Checked = True) Then
            If ExcelSheetLoc_NewWB = "New_WB" Then
                ' Comparing a String to Nothing with = is also true for an empty string, so a
                ' blank location or name stops the run here.
                If ExcelSheetLoc_WBLocation = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            End If
        End If

        Try
            Dim sBHSCondition As String = Nothing
            Classify_CompareCond = Nothing
            Try
                ' Joins the matching conditions with " AND ", so two items "A=B" and "C=D" give
                ' "A=B AND C=D AND ".
                For i As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1 Step 1
                    sBHSCondition = sBHSCondition & lstAuthMatchingNumFlds.Items(i).ToString & " AND "
                Next

                ' The trailing " AND " is removed one character class at a time: "A=B AND C=D AND
                ' " loses the space, then D, N and A, then the space, giving "A=B AND C=D".
                sBHSCondition = sBHSCondition.TrimEnd(" ")
                sBHSCondition = sBHSCondition.TrimEnd("D")
                sBHSCondition = sBHSCondition.TrimEnd("N")
                sBHSCondition = sBHSCondition.TrimEnd("A")
                sBHSCondition = sBHSCondition.TrimEnd(" ")
                Classify_CompareCond = sBHSCondition
                DisplayFlds = DisplayFlds.TrimEnd(",")
                DisplayGrpFlds = DisplayGrpFlds.TrimEnd(",")
            Catch ex As Exception
                For i As Integer = 0 To lvSelFlds.CheckedItems.Count - 1 Step 1
                    DisplayGroupByFlds = DisplayGroupByFlds & lvSelFlds.CheckedItems(i).ToString & ","
                Next
                DisplayGroupByFlds = DisplayGroupByFlds.TrimEnd(",")
            End Try

            ' Display_Condition decides later whether the sum query gets the WHERE clause
            ' ("Default") or not ("ResultForm").
            If Rb_Comp_FromResults.Checked = True Then
                Display_Condition = "ResultForm"
            ElseIf Rb_Comp_Default.Checked = True Then
                Display_Condition = "Default"
            End If
        Catch ex As Exception

        End Try

        'Difference
        Try
            Dim strDiff As String = Nothing
            ' Each difference entry is a space-separated expression; every operand is wrapped so a
            ' null counts as 0, while the four arithmetic operators pass through.
            For i As Integer = 0 To lstDifferenceFlds.Items.Count - 1 Step 1
                Dim strSplit = lstDifferenceFlds.Items(i).ToString
                Dim strArray As String() = strSplit.Split(" ")
                strDiff = Nothing
                Dim displayonly As String
                For j As Integer = 0 To strArray.Count - 1
                    Dim sb As String = strArray(j)

                    If sb = "+" Or sb = "-" Or sb = "*" Or sb = "/" Then
                        strDiff = strDiff & sb & " "
                    ElseIf sb.Contains("(") Then
                        strDiff = strDiff & "(IIF(IsNull(" & sb.TrimStart("(") & "),0," & sb.TrimStart("(") & ") "
                    ElseIf sb.Contains(")") Then
                        strDiff = strDiff & "IIF(IsNull(" & sb.TrimEnd(")") & "),0," & sb.TrimEnd(")") & ")) "
                    Else
                        strDiff = strDiff & "IIF(IsNull(" & sb & "),0," & sb & ") "
                    End If
                Next

                If Rb_Comp_Default.Checked = True Then
                    strDiff = If(strDiff Is Nothing, "", strDiff)

                ElseIf Rb_Comp_FromResults.Checked = True Then
                    ' In results mode the expression is aggregated and rounded, e.g.
                    ' "Round(Sum(IIF(IsNull(A),0,A) ),2)".
                    strDiff = "Round(Sum(" & strDiff & "),2)"
                End If
                displayonly = lstDifferenceFlds.Items(i).ToString
                Try
                    ' The column alias is the entry text with all spaces removed, so "(A - B)" is
                    ' aliased as [(A-B)].
                    displayonly = displayonly.Replace(" ", "")
                Catch ex As Exception
                End Try
                ' Each expression is appended with a trailing comma; ClassifyDiff below drops the
                ' last one.
                DiffQry = DiffQry & strDiff & " As [" & displayonly & "],"
            Next
        Catch ex As Exception

        End Try

        Try
            ClassifyDiff = DiffQry.TrimEnd(",")
        Catch ex As Exception

        End Try

        Try
            Dim sheetname As String = Nothing
            Dim WBName As String = Nothing
            ' The source workbook name is captured before the loop activates other workbooks, so
            ' it can be reactivated after an export.
            WBName = Globals.ThisAddIn.Application.ActiveWorkbook.Name 'Summary.xls
            sheetname = Globals.ThisAddIn.Application.ActiveSheet.Name 'Sheet1
            AryClassifyFld.Add(sheetname)
            Try
                ' A failure here only shows a message; the run carries on.
                EmptyGlobalVariables() ' empty
            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show("Error in Empty Global Variables.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            'Classify Function Code

            Dim Temp_tabname = tabname
            gReActualcond = Nothing 'which condition should ve display in the form
            Try

                gRESelFld_ToDis = New ArrayList()
                ' At least one checked input field is required, otherwise the form is shown again
                ' and the run stops.
                For jh As Integer = 0 To Lst_SelInputFld.Items.Count - 1 Step 1

                    If Lst_SelInputFld.GetItemChecked(jh) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(jh).ToString)
                    End If
                Next

                If gRESelFld_ToDis.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            Try
                ' Character-only or by-character sampling runs skip all summary-field checks and
                ' the sum query, falling straight through to CountOnly.
                If OnlyCharacter = "Yes" Or Sampling_BySelection_ByCharacter = True Then

                Else
                    Dim er_indicator As Integer = 0
                    ' er_indicator becomes 1 as soon as any summary field is checked.
                    For i As Integer = 0 To lvSelFlds.Items.Count - 1 Step 1
                        If lvSelFlds.GetItemChecked(i) = True Then
                            er_indicator = 1
                        End If
                    Next

                    If er_indicator <> 1 Then
                        EndProgressBar()
                        Dim response = MessageBox.Show("Do you want to perform classify on count only. " & vbNewLine & " Click ""Yes"" to Perform." & vbNewLine & " Click ""No"" to Exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        If response = System.Windows.Forms.DialogResult.Yes Then
                            STartProgressBar()
                            ' Answering Yes jumps past the group-by check, condition building and
                            ' sum query; gReSecFld is then not built in this run.
                            GoTo CountOnly
                        ElseIf response = System.Windows.Forms.DialogResult.No Then
                            If Sampling_BySelection_ByCharacter = False Then
                                EndProgressBar()
                                MessageBox.Show("Please select a Field to Summarize On", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Me.Show()
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                Exit Sub
                            End If

                        End If
                    End If

                    If Sampling_BySelection_ByCharacter = False Then
                        If lvSelFlds.Items.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("Please select a Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Me.Show()
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            Exit Sub
                        End If

                    End If

                    Dim substr As String = ""
                    Dim GroupByStr As New ArrayList()
                    Dim fieldstr As String = ""
                    Dim GroupByfldstr As String = ""

                    ' A checked group-by field that equals FirstFld is rejected and the form stays
                    ' open, because DialogResult is reset to None.
                    For iGridselcol As Integer = 0 To lstGrpSelFlds.Items.Count - 1 Step 1
                        If lstGrpSelFlds.GetItemChecked(iGridselcol) = True Then
                            If FirstFld = lstGrpSelFlds.Items(iGridselcol) Then
                                EndProgressBar()
                                MessageBox.Show("Cannot Group By Field " & FirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                DialogResult = System.Windows.Forms.DialogResult.None
                                Exit Sub
                            End If
                        End If
                    Next
                    Try
                        ' Fld_Displays collects the indexes of display fields that are left
                        ' unchecked.
                        Fld_Displays.Clear()
                        ' For not displaying fields which are not selected in select field
                        For c As Integer = 0 To Chk_DisplayFlds.Items.Count - 1 Step 1
                            If Not Chk_DisplayFlds.GetItemChecked(c) = True Then
                                Fld_Displays.Add(c)
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    ' Four cases combine the free condition with the optional sc_no range; e.g.
                    ' condition "Amt > 0" with range 1 to 50 gives " WHERE Amt > 0 AND  sc_no
                    ' BETWEEN 1 AND 50".
                    If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Nothing
                        gReActualcond = Nothing
                    ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE " & Trim(txtCondition.Text)
                    ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                    ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                        gReCondtoDisp = Trim(txtCondition.Text)
                        gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                    End If
                    Try
                        ' The matching conditions are ANDed onto whatever WHERE clause exists, or
                        ' start one: " WHERE Amt > 0" plus "X=Y" gives " WHERE Amt > 0 AND X=Y".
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


                    For irow As Integer = 0 To lvSelFlds.Items.Count - 1 Step 1
                        If lvSelFlds.GetItemChecked(irow) = True Then
                            Dim fld As String = lvSelFlds.Items(irow).ToString
                            ' Each checked summary field contributes "(sum([Field]))," to the
                            ' select list; the trailing comma is trimmed below.
                            fieldstr = fieldstr & "(sum([" & fld & "])),"
                            GroupByfldstr = GroupByfldstr & ",[" & lvSelFlds.Items(irow) & "]"
                        End If
                    Next
                    fieldstr = fieldstr.TrimEnd(",")
                    GroupByfldstr = GroupByfldstr.TrimEnd(",")

                    Dim sqlstring As String = Nothing
                    Dim sqlconn As OleDbConnection = Nothing
                    Dim sqlrdr As OleDbDataReader
                    Dim sqlComm As OleDbCommand

                    Try
                        If Display_Condition = "Default" Then
                            ' Only the "Default" mode applies gReActualcond; "ResultForm" sums the
                            ' whole table.
                            sqlstring = "Select " & fieldstr & " from" & " " & "[" & tabname & "] " & gReActualcond & " "
                        ElseIf Display_Condition = "ResultForm" Then
                            sqlstring = "Select " & fieldstr & " from" & " " & "[" & tabname & "]"
                        End If

                        If gREeCAATDemo = True Then
                            sqlconn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            ' With HDR=YES the first worksheet row supplies the column names used
                            ' in the SQL, and tabname names the sheet as a table.
                            sqlconn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                        sqlconn.Open()
                        sqlComm = New OleDbCommand(sqlstring, sqlconn)
                        sqlComm.CommandType = CommandType.Text
                        sqlrdr = sqlComm.ExecuteReader
                        ' The aggregate returns one row; a sum over no matching rows is DBNull,
                        ' which is stored as 0.
                        While sqlrdr.Read()
                            If sqlrdr(0) Is DBNull.Value Then
                                resultqry = 0
                            Else
                                resultqry = (sqlrdr(0).ToString())
                            End If
                        End While
                        sqlrdr.Close()
                        sqlComm.Cancel()
                        sqlconn.Close()

                    Catch ex As Exception
                        ' A failing query only closes the connection; no message is shown and the
                        ' run continues.
                        If sqlconn IsNot Nothing Then sqlconn.Close()
                    End Try
                    gReFirstFld = "[" & FirstFld & "]" 'first field on combobox
                    For irow As Integer = 0 To lvSelFlds.Items.Count - 1 Step 1
                        If lvSelFlds.GetItemChecked(irow) = True Then
                            ' gReSecFld becomes a comma list of the checked summary fields, e.g.
                            ' "Amt,Tax".
                            gReSecFld = gReSecFld & lvSelFlds.Items(irow).ToString & ","
                        End If
                    Next
                    gReSecFld = gReSecFld.TrimEnd(",")

                End If

' Both the normal path and the count-only jump continue here.
CountOnly:
                AddGroupByFieldsPost(lstGrpSelFlds)

                EmptyAuditLogVariables()
                ALgReFirstFld = FirstFld
                Try
                    For irow As Integer = 0 To lvSelFlds.Items.Count - 1 Step 1
                        If lvSelFlds.GetItemChecked(irow) = True Then
                            ALgReSecFld = ALgReSecFld & lvSelFlds.Items(irow).ToString & ","
                        End If
                    Next
                    ALgReSecFld = ALgReSecFld.TrimEnd(",")
                Catch ex As Exception

                End Try

                ' The gRe globals are reused as carriers: the period type holds the display mode,
                ' max and range values hold display field lists, min holds the difference select
                ' list.
                gReFirstFld = "[" & FirstFld & "]" 'first field on combobox
                gRePeriodType = Display_Condition
                gReMaxVal = DisplayFlds
                gReRngFrom = DisplayGrpFlds
                gReRngTo = DisplayGroupByFlds
                gReMinVal = ClassifyDiff
                gReIncrVal = GrpFld

                EmptyAuditLogVariables()

                ' The audit-log copies are filled from the gRe values just set, tagged with the
                ' function name "Compute_Compare".
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName

                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReActualFuncName = "Compute_Compare"
                ALgReintFld = gReintFld
                ' Closing the form does not end this method; the workbook loop below still runs.
                Close()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                GFName = "Compute_Compare"


                ' In trend-line mode outside template mode the grid is emptied before results are
                ' produced.
                If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                    Empty_Gridview_on_page_Load()
                End If

                'Multi Workbook Code
                For Multi_WB As Integer = 0 To eLambda_WorkbookNames.Count - 1 Step 1
                    Dim eLambda_WB As String = eLambda_WorkbookNames(Multi_WB).ToString()
                    Try
                        ' If no window has this caption, this workbook is skipped.
                        Globals.ThisAddIn.Application.Windows(eLambda_WB).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try
                    ' s is updated to the active workbook's full path, which the Excel connection
                    ' string above reads as its data source.
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    ' Multi Working Sheet Code
                    Dim sheetsNames As New ArrayList()
                    Try

                        ' Sheet names are gathered so requested worksheets missing from this
                        ' workbook can be skipped.
                        For Each sheetObj As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            sheetsNames.Add(sheetObj.Name)
                        Next
                    Catch ex As Exception
                    End Try

                    For Multi_WS As Integer = 0 To eLambda_WorksheetNames.Count - 1 Step 1
                        Dim eLambda_WS As String = eLambda_WorksheetNames(Multi_WS).ToString()

                        ' A missing sheet jumps to ExitLoop, which still ends the progress bar and
                        ' saves the active workbook before the next sheet.
                        If sheetsNames.Contains(eLambda_WS) Then
                        Else
                            GoTo ExitLoop
                        End If

                        processThread.Show("Loading """ & eLambda_WS & """ Results...Please Wait")
                        ' The trailing "$" is how the ACE provider addresses a whole worksheet as
                        ' a table, e.g. "Sales$".
                        tabname = eLambda_WS & "$"

                        ' In template or trend-line mode the step is only recorded through
                        ' AddTo_TemplateLog; no results are bound or exported.
                        If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Then
                            temp_GFunName = "Compute_Compare"
                            AddTo_TemplateLog(1)
                        Else 'Actual Code

                            Dim callresults As New FrmNavigate
                            STartProgressBar()
                            With callresults
                                If Server_Connection.Svr_sCAAT_Active = False Then
                                    If FrmResultsEarlyBinding() = True Then
                                        ' An empty first result table shows "No Records Found" and
                                        ' nothing is exported for this sheet.
                                        If cDs.Tables(0).Rows.Count = 0 Then 'if no rows in table
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            ''''Global Lambda Code
                                            If (Rb_ExcelSheet.Checked = True) Then
                                                ' Both lists are cleared so only what LoadClassify
                                                ' and ExportToExcel add for this sheet is copied or
                                                ' deleted below; this also drops the sheet name
                                                ' added at the start.
                                                AryClassifyFld.Clear()
                                                AryClassifyDel.Clear()
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.ScreenUpdating = False
                                                .LoadClassify()
                                                .ExportToExcel()
                                                '/***** Work Book ******/
                                                Try
                                                    If ExcelSheetLoc_NewWB = "New_WB" Then

                                                        Dim ChDriverLetter As String = ExcelSheetLoc_WBLocation
                                                        ' The file name joins sheet, 1-based workbook
                                                        ' position and the entered name: sheet "Sales" in
                                                        ' the second workbook with name "Out" gives
                                                        ' "Sales_2_Out".
                                                        NewFileName = eLambda_WS & "_" & (Multi_WB + 1) & "_" & ExcelSheetLoc_WBName
                                                        Dim NoCountVal As Integer = 0
                                                        NoCountVal = AryClassifyFld.Count
                                                        ' Only counts 1 to 5 have a case; Copy without a
                                                        ' destination puts the selected sheets into a new
                                                        ' workbook, which becomes active for the SaveAs
                                                        ' below.
                                                        Select Case NoCountVal
                                                            Case 1
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select() ' Copying and Pasting to a new workbook
                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                            Case 2
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select() ' Copying and Pasting to a new workbook
                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()
                                                            Case 3
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Select() ' Copying and Pasting to a new workbook
                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2)}).Copy()
                                                            Case 4
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Select() ' Copying and Pasting to a new workbook
                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3)}).Copy()
                                                            Case 5
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Select() ' Copying and Pasting to a new workbook
                                                                Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1), AryClassifyFld(2), AryClassifyFld(3), AryClassifyFld(4)}).Copy()
                                                        End Select

                                                        ' The save path is the location string directly
                                                        ' followed by the file name, so the location needs a
                                                        ' trailing path separator to save inside that
                                                        ' folder.
                                                        ChDir(ChDriverLetter)
                                                        '/***** Work Book ******/
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(ChDriverLetter & NewFileName, XlFileFormat.xlOpenXMLWorkbook)
                                                    End If
                                                Catch ex As Exception
                                                    ' On a copy or save error the source workbook is
                                                    ' reactivated and this sheet jumps to ExitLoop,
                                                    ' skipping the deletion below.
                                                    EndProgressBar()
                                                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                    Globals.ThisAddIn.Application.Workbooks(WBName).Activate()
                                                    GoTo ExitLoop
                                                End Try

                                                Try
                                                    If ExcelSheetLoc_NewWB = "New_WB" Then
                                                        ' The source workbook is reactivated so the exported
                                                        ' sheets listed in AryClassifyDel are deleted there;
                                                        ' alerts stay off to suppress Excel's delete
                                                        ' confirmation.
                                                        Globals.ThisAddIn.Application.Workbooks(WBName).Activate()
                                                        For i As Integer = 0 To AryClassifyDel.Count - 1 Step 1
                                                            Dim sheetname_del As String = Nothing
                                                            sheetname_del = AryClassifyDel(i).ToString()
                                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                                            Globals.ThisAddIn.Application.Sheets(sheetname_del).Delete()
                                                        Next
                                                    End If
                                                Catch ex As Exception
                                                End Try
                                            End If
                                        End If
                                    Else
                                        EndProgressBar()
                                        ' A failed binding ends the whole run, leaving any
                                        ' remaining sheets and workbooks unprocessed.
                                        MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Exit Sub
                                    End If
                                End If
                            End With
                            Me.Cursor = Cursors.Default
                        End If
ExitLoop:
                        EndProgressBar()
                        ' This saves whichever workbook is active now; a New_WB export leaves the
                        ' source active, so later sheets export into it.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    Next
                    ' After its sheets, the currently active workbook is saved again before moving
                    ' to the next workbook.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()


                Next
            Catch ex As Exception

                ' Any unhandled error in the workbook loop closes the form, shows the exception
                ' and WINCER_Err_Msg, and restores Excel's alerts and screen updating.
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                EndProgressBar()
                Me.Close()

                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End Try
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Catch ex As Exception
        End Try
        ' The normal path ends here, also reached after errors swallowed by the outer Try.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class

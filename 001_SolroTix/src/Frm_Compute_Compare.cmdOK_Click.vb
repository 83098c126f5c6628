' Runs a compute-and-compare analysis when the form's OK button is pressed. It checks the user's
' choices, then builds SQL fragments from the form's lists into shared global variables: the
' compare condition, the null-safe computed-field expressions, the WHERE clause and the
' summarize-on fields. It can also run a totals query. It then copies those values into the
' audit-log variables and takes one of two paths. In template or trend-line mode it only logs the
' run. Otherwise it binds the results through FrmNavigate, then either shows them in a dialog or
' exports them to sheets, optionally copied into a new saved workbook. Excel alerts and screen
' updating are switched off for the run and switched back on before most exits. Option Compare
' Text makes every string test here case-insensitive, so "true" matches "True".
Option Compare Text
Imports System.Data.OleDb
Imports WINCER_Tab
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop.Excel
Imports System.Reflection
Imports excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_Compute_Compare
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both the template path and the normal path meet at the SkipToGroupBy label. Fatal problems
    ''' inside the main block are shown to the user and end the method after closing the form. Many
    ''' smaller steps swallow their exceptions and let processing go on.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'eLambda
        If eLambda_Status = "True" Then
            eLambda_ComputeAndCompare_Function()
            Return
        End If
        'eLambda - End

        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        STartProgressBar()
        Try
            ' Trim of blank text gives "", which VB treats as equal to Nothing. So a condition is
            ' present only when the text has non-space characters, and such a condition requires
            ' at least one computed field in lstDifferenceFlds.
            If Trim(Txt_SelectedComputeCond.Text) <> Nothing Then
                If lstDifferenceFlds.Items.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("Please Add the Computed field to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
            End If
        Catch ex As Exception

        End Try
        For gCnt = 0 To (lstGrpSelFlds.CheckedItems.Count - 1)
            ComputeCompareFld = lstGrpSelFlds.CheckedItems(0).ToString
        Next gCnt
        If Rb_ExcelSheet.Checked = True Then ''Workbook section
            ' Output to a new workbook needs both a save location and a workbook name. These are
            ' checked before any query strings are built.
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If ExcelSheetLoc_WBName = Nothing Then
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

        End If

        Try
            Dim strClassifyCompareCond As String = Nothing
            Classify_CompareCond = Nothing
            Try
                ' Each compare condition is joined with " AND ". For items "[A]=[B]" and "[C]>0"
                ' the loop gives "[A]=[B] AND [C]>0 AND ". The five TrimEnd calls then strip the
                ' trailing space, D, N, A and space, leaving "[A]=[B] AND [C]>0".
                For cnt = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                    strClassifyCompareCond = strClassifyCompareCond & lstAuthMatchingNumFlds.Items(cnt).ToString & " AND "
                Next
                ' With an empty list the string is still Nothing, so TrimEnd throws. Control then
                ' goes to the Catch, and Classify_CompareCond stays Nothing.
                strClassifyCompareCond = strClassifyCompareCond.TrimEnd(" "c)
                strClassifyCompareCond = strClassifyCompareCond.TrimEnd("D"c)
                strClassifyCompareCond = strClassifyCompareCond.TrimEnd("N"c)
                strClassifyCompareCond = strClassifyCompareCond.TrimEnd("A"c)
                strClassifyCompareCond = strClassifyCompareCond.TrimEnd(" "c)
                Classify_CompareCond = strClassifyCompareCond
                DisplayFlds = DisplayFlds.TrimEnd(","c)
                DisplayGrpFlds = DisplayGrpFlds.TrimEnd(","c)
            Catch ex As Exception
                ' This runs only when the block above fails. It appends every checked lvSelFlds
                ' item to DisplayGroupByFlds as a comma list, then trims the last comma.
                For i = 0 To lvSelFlds.CheckedItems.Count - 1
                    DisplayGroupByFlds = DisplayGroupByFlds & lvSelFlds.CheckedItems(i).ToString & ","
                Next i
                DisplayGroupByFlds = DisplayGroupByFlds.TrimEnd(","c)
            End Try


            ' Display_Condition decides later whether the totals query gets the WHERE clause. It
            ' also becomes gRePeriodType for the audit log.
            If Rb_Comp_FromResults.Checked Then
                Display_Condition = "ResultForm"
            ElseIf Rb_Comp_Default.Checked Then
                Display_Condition = "Default"
            End If
        Catch ex As Exception

        End Try

        Try
            Dim strComputeQuery As String = Nothing
            For iDiff = 0 To lstDifferenceFlds.Items.Count - 1
                Dim Filed2Crt = lstDifferenceFlds.Items(iDiff).ToString
                ' Each computed field is split on single spaces, so operands and operators must be
                ' separated by one space. Operator tokens pass through unchanged. Each operand is
                ' wrapped so that a null value counts as zero.
                Dim arysplit() = Filed2Crt.Split(CChar(" "))
                strComputeQuery = Nothing
                For i = 0 To arysplit.Count - 1
                    Dim splitMulti = arysplit(i)
                    If splitMulti = "+" Or splitMulti = "-" Or splitMulti = "*" Or splitMulti = "/" Then
                        strComputeQuery = strComputeQuery & splitMulti & " "
                    Else
                        ' A token with a leading "(" reopens that bracket outside the IIF, and a
                        ' token with a trailing ")" closes it after the IIF. For "(Amt + Tax)" the
                        ' tokens "(Amt", "+", "Tax)" give "(IIF(IsNull(Amt),0,Amt) +
                        ' IIF(IsNull(Tax),0,Tax)) ".
                        If splitMulti.Contains("(") Then
                            strComputeQuery = strComputeQuery & "(IIF(IsNull(" & splitMulti.TrimStart("(") & "),0," & splitMulti.TrimStart("(") & ") "
                        ElseIf splitMulti.Contains(")") Then
                            strComputeQuery = strComputeQuery & "IIF(IsNull(" & splitMulti.TrimEnd(")") & "),0," & splitMulti.TrimEnd(")") & ")) "
                        Else
                            strComputeQuery = strComputeQuery & "IIF(IsNull(" & splitMulti & "),0," & splitMulti & ") "
                        End If
                    End If
                Next
                ' The Default option keeps the row-level expression. The From Results option
                ' aggregates it, so "Amt - Tax" becomes "Round(Sum(IIF(IsNull(Amt),0,Amt) -
                ' IIF(IsNull(Tax),0,Tax) ),2)". If neither option is checked, the expression is
                ' left as built.
                If Rb_Comp_Default.Checked Then
                    strComputeQuery = If(strComputeQuery, "")
                ElseIf Rb_Comp_FromResults.Checked Then
                    strComputeQuery = "Round(Sum(" & strComputeQuery & "),2)"
                End If
                ' Each expression is stored in Ary_ComputeAndCompare and appended to DiffQry as an
                ' aliased column. The alias is the field text with spaces removed, so "Amt - Tax"
                ' becomes "... As [Amt-Tax],". DiffQry is appended to, not reset, in this method.
                Ary_ComputeAndCompare.Add(strComputeQuery)
                Dim FileldName As String = Filed2Crt
                Try : FileldName = FileldName.Replace(" ", "") : Catch ex As Exception : End Try
                DiffQry = DiffQry & strComputeQuery & " As [" & FileldName & "],"
            Next

        Catch ex As Exception

        End Try
        Try
            ' ClassifyDiff receives the computed-column list without its final comma. If DiffQry
            ' is Nothing, TrimEnd throws and ClassifyDiff keeps its previous value.
            ClassifyDiff = DiffQry.TrimEnd(","c)
        Catch ex As Exception
        End Try

        Try
            Dim strParentWorkSheet As String = Nothing
            Dim strParentWB As String = Nothing
            ' The source workbook's name is captured before export activates other workbooks. It
            ' is used after a new-workbook save to return to this workbook and delete sheets
            ' there.
            strParentWB = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            strParentWorkSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
            AryClassifyFld.Add(strParentWorkSheet)
            Dim strClassifyActive As String = Nothing
            Try
                ' A failure here only shows a message and stops the progress bar; the run
                ' continues.
                EmptyGlobalVariables()

            Catch ex As Exception
                EndProgressBar()
                MessageBox.Show("Error in Empty Global Variables.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            strClassifyActive = tabname
            gReActualcond = Nothing
            Try
                gRESelFld_ToDis = New ArrayList
                ' The checked input fields are gathered into gRESelFld_ToDis. At least one is
                ' required, otherwise Excel is restored and the method exits.
                For i = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                    End If
                Next i
                If gRESelFld_ToDis.Count = 0 Then
                    EndProgressBar()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MyBase.Show()
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Exit Sub
                End If
            Catch ex As Exception
            End Try

            Try

                Dim countzero As Integer
                Dim selfiled2 As String
                Dim selfiled As String
                Dim Rng_Cntr As Integer

                'Only based on character
                If OnlyCharacter = "Yes" Or Sampling_BySelection_ByCharacter Then


                Else
                    'Checks Whether no numeric fields and select summarize on only fields is available or not
                    countzero = 0
                    ' countzero becomes 1 when any summarize-on field in lvSelFlds is checked.
                    For i = 0 To lvSelFlds.Items.Count - 1
                        If lvSelFlds.GetItemChecked(i) = True Then
                            countzero = 1
                        End If
                    Next
                    If countzero <> 1 Then
                        EndProgressBar()
                        Dim DialogRes
                        DialogRes = MessageBox.Show("Do you want to perform classify on count only. " & vbNewLine & " Click ""Yes"" to Perform." & vbNewLine & " Click ""No"" to Exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                        ' Answering Yes runs a count-only classification. It jumps past the WHERE
                        ' clause, the totals query and gReSecFld, so those keep whatever values
                        ' they already held. Answering No ends the run.
                        If DialogRes = DialogResult.Yes Then
                            STartProgressBar()
                            GoTo SkipToGroupBy
                        ElseIf DialogRes = DialogResult.No Then
                            If Not Sampling_BySelection_ByCharacter Then
                                EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show("Please select a Field to Summarize On", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MyBase.Show()
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                Exit Sub
                            End If

                        End If
                    End If

                    If Not Sampling_BySelection_ByCharacter Then
                        If lvSelFlds.Items.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("Please select a Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MyBase.Show()
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                    'Code made to return if Group by is checked
                    selfiled2 = ""
                    Dim AryGrpFld As New ArrayList
                    Dim selfiled3 As String = ""
                    Dim SelGrouped_Right As String = ""
                    ' The field being classified cannot also be a group-by field; the comparison
                    ' ignores case. Setting DialogResult to None keeps the form open after the
                    ' message.
                    For i = 0 To lstGrpSelFlds.Items.Count - 1
                        If lstGrpSelFlds.GetItemChecked(i) = True Then
                            If FirstFld = lstGrpSelFlds.Items(i) Then
                                EndProgressBar()
                                MessageBox.Show("Cannot Group By Field " & FirstFld & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                Me.DialogResult = DialogResult.None
                                Exit Sub
                            End If
                        End If
                    Next
                    Try
                        ' Fld_Displays receives the indexes of the unchecked display fields. For
                        ' four items with only index 1 checked, it holds 0, 2 and 3.
                        Fld_Displays.Clear()
                        For i = 0 To Chk_DisplayFlds.Items.Count - 1
                            If Chk_DisplayFlds.GetItemChecked(i) = True Then
                                Continue For
                            End If
                            Fld_Displays.Add(i)
                        Next
                    Catch ex As Exception

                    End Try
                    ''To Add WHere condition based on Selected Radio Button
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
                        ' The compare condition is joined last with AND. For example, "All" with
                        ' "Amt > 0" and compare condition "[A]=[B]" gives " WHERE Amt > 0 AND
                        ' [A]=[B]". A compare condition alone starts its own WHERE.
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

                    'Select Condition for query
                    selfiled3 = ""
                    SelGrouped_Right = ""
                    Dim SelectedGrpFld As String
                    ' Each checked summarize field adds one column such as "(sum([Amt]))". The
                    ' result is a comma list of sums for the totals query.
                    For j = 0 To lvSelFlds.Items.Count - 1
                        If lvSelFlds.GetItemChecked(j) = True Then
                            SelectedGrpFld = lvSelFlds.Items(j).ToString
                            selfiled3 = selfiled3 & "(sum([" & SelectedGrpFld & "])),"
                            SelGrouped_Right = SelGrouped_Right & ",[" & lvSelFlds.Items(j) & "]"
                        End If
                    Next
                    'To Remove the last comma from the query
                    selfiled3 = selfiled3.TrimEnd(","c)
                    SelGrouped_Right = SelGrouped_Right.TrimEnd(","c)

                    Dim resqry_Rec As String = Nothing
                    Dim sql_conn2 As OleDbConnection = Nothing

                    Try
                        ' Default mode filters the totals with the WHERE clause. ResultForm mode
                        ' totals the whole table without any condition.
                        If Display_Condition = "Default" Then
                            resqry_Rec = "Select " & selfiled3 & " from [" & tabname & "] " & gReActualcond & " "
                        ElseIf Display_Condition = "ResultForm" Then

                            resqry_Rec = "Select " & selfiled3 & " from [" & tabname & "]"
                        End If

                        ' Demo mode reads a local Access database. Otherwise the source is the
                        ' workbook at path s, opened through the ACE provider with the first row
                        ' taken as column headers (HDR=YES).
                        If gREeCAATDemo = True Then
                            sql_conn2 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            sql_conn2 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;" & "HDR=YES;""")
                        End If
                        sql_conn2.Open()
                        Dim sql_command2 As New OleDbCommand(resqry_Rec, sql_conn2)
                        sql_command2.CommandType = CommandType.Text
                        Dim dr_s1 As OleDbDataReader
                        dr_s1 = sql_command2.ExecuteReader
                        ' A sum query without GROUP BY returns one row, so resultqry ends with the
                        ' first summed column. A null sum becomes 0.
                        While dr_s1.Read()
                            If dr_s1.Item(0) Is System.DBNull.Value Then
                                resultqry = 0
                            Else
                                resultqry = dr_s1.Item(0).ToString
                            End If
                        End While
                        dr_s1.Close()
                        sql_command2.Cancel()
                        sql_conn2.Close()
                    Catch ex1 As Exception
                        ' A failed totals query is not reported; the connection, if made, is
                        ' closed and processing goes on.
                        If sql_conn2 IsNot Nothing Then sql_conn2.Close()
                    End Try

                    gReFirstFld = "[" & FirstFld & "]"
                    ' gReSecFld gets the checked summarize fields as a comma list. They are
                    ' appended to its current value rather than replacing it.
                    For i = 0 To lvSelFlds.Items.Count - 1
                        If lvSelFlds.GetItemChecked(i) = True Then
                            gReSecFld = gReSecFld & lvSelFlds.Items(i).ToString & ","
                        End If
                    Next

                    gReSecFld = gReSecFld.TrimEnd(","c)

                    'Trim last comma

                End If
' When a saved template is being edited, it is flagged as modified and its selected row is deleted
' before this run's settings are logged.
SkipToGroupBy:
                Try
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try

                AddGroupByFieldsPost(lstGrpSelFlds)

                EmptyAuditLogVariables()

                ' ALgReFirstFld and ALgReSecFld are filled here, but EmptyAuditLogVariables is
                ' called again below. All the audit fields are then refilled from the gRe* values.
                ALgReFirstFld = FirstFld   'Classified Field Name
                Try
                    For i = 0 To lvSelFlds.Items.Count - 1
                        If lvSelFlds.GetItemChecked(i) = True Then
                            ALgReSecFld = ALgReSecFld & lvSelFlds.Items(i).ToString & ","  'Summarize On
                        End If
                    Next
                    ALgReSecFld = ALgReSecFld.TrimEnd(","c) 'Trim last comma
                Catch ex As Exception

                End Try
                ' The shared gRe* slots carry this function's settings under their existing names.
                ' For example, gReMinVal holds the computed-column list and gRePeriodType holds
                ' Display_Condition.
                gReFirstFld = "[" & FirstFld & "]"
                gRePeriodType = Display_Condition
                gReMaxVal = DisplayFlds                                        'Aggregate Fields
                gReRngFrom = DisplayGrpFlds                                    'Included fields  
                gReRngTo = DisplayGroupByFlds                                  'Excluded Fields
                gReMinVal = ClassifyDiff                                       'Computed Fields
                gReIncrVal = GrpFld


                EmptyAuditLogVariables()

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

                ' The audit log records the run as "Compute_Compare". The form is closed before
                ' the results are produced, and GFName is set afterwards.
                ALgReActualFuncName = "Compute_Compare"
                ALgReintFld = gReintFld
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                GFName = "Compute_Compare"

                ' In template or trend-line mode the run is only added to the template log; no
                ' results are bound. The grid is emptied first only for a trend-line run that is
                ' not a template run.
                If BG_TrendLine_Status = "Yes" And eCTemp <> "Yes" Then
                    Empty_Gridview_on_page_Load()
                End If


                If eCTemp = "Yes" Or BG_TrendLine_Status = "Yes" Then
                    temp_GFunName = "Compute_Compare"
                    AddTo_TemplateLog(1)
                Else
                    Dim frmNavi As New FrmNavigate
                    STartProgressBar()
                    With frmNavi
                        If Svr_sCAAT_Active = False Then
                            ' FrmResultsEarlyBinding fills cDs. If it succeeds but returns no
                            ' rows, the method shows a message, restores Excel and stops.
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables.Item(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If

                                If Rb_ExcelSheet.Checked = True Then
                                    ' Both sheet-name lists are emptied before LoadClassify and
                                    ' ExportToExcel run. The names read below are whatever those
                                    ' calls leave in them.
                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    .LoadClassify()

                                    .ExportToExcel()
                                    Try
                                        If ExcelSheetLoc_NewWB = "New_WB" Then
                                            Dim WbLoc = ExcelSheetLoc_WBLocation
                                            NewFileName = ExcelSheetLoc_WBName
                                            Dim numSheets As Integer = 0
                                            numSheets = AryClassifyFld.Count
                                            ' Between one and five listed sheets are selected
                                            ' together, and Copy() with no target copies them into
                                            ' a new workbook, which becomes active. With any other
                                            ' count nothing is copied, and SaveAs applies to
                                            ' whichever workbook is active.
                                            Select Case numSheets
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
                                            ChDir(WbLoc)
                                            ' The path is WbLoc followed directly by the name, so
                                            ' the location must end with a path separator;
                                            ' "D:\Out\" plus "Result" gives "D:\Out\Result". The
                                            ' file is saved as an .xlsx workbook.
                                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filename:=WbLoc & NewFileName, FileFormat:=XlFileFormat.xlOpenXMLWorkbook, Password:=Missing.Value, WriteResPassword:=Missing.Value, ReadOnlyRecommended:=Missing.Value, CreateBackup:=False)

                                        End If
                                    Catch ex As Exception
                                        ' A copy or save error is shown to the user. Control then
                                        ' jumps past the sheet deletion, so the source workbook
                                        ' keeps its result sheets.
                                        EndProgressBar()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GoTo SkipDelete
                                    End Try
                                    Try
                                        If ExcelSheetLoc_NewWB = "New_WB" Then
                                            ' After saving, the source workbook is activated again
                                            ' and each sheet named in AryClassifyDel is deleted
                                            ' from it. The saved workbook is then activated by its
                                            ' name.
                                            Globals.ThisAddIn.Application.Workbooks(strParentWB).Activate()
                                            For i = 0 To AryClassifyDel.Count - 1
                                                Dim AryClassifyDel2 As String = Nothing
                                                AryClassifyDel2 = AryClassifyDel.Item(i).ToString()
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(AryClassifyDel2).Delete()
                                            Next
                                            Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                        End If
                                    Catch ex As Exception
                                    End Try
SkipDelete:
                                    ' Every sheet-export path ends here: the progress bar stops,
                                    ' Excel alerts and screen updating are restored, and the
                                    ' method returns.
                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                Else
                                    EndProgressBar()
                                    ' Grid output shows FrmNavigate as a modal dialog and disposes
                                    ' it once the dialog is closed.
                                    .ShowDialog()
                                    .Dispose()
                                End If
                            Else
                                EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                ' A binding failure shows WINCER_Err_Msg, which is expected to
                                ' hold the binding error text.
                                MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                        End If
                    End With
                    Me.Cursor = Cursors.Default
                End If

            Catch ex As Exception
                ' Any error in the main block restores the cursor and Excel settings and closes
                ' the form. It then shows the exception message followed by WINCER_Err_Msg.
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                EndProgressBar()
                Me.Close()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Catch ex As Exception
        End Try

        ' Alerts and screen updating are turned back on here for paths that reach the end of the
        ' method without an earlier exit.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub


End Class

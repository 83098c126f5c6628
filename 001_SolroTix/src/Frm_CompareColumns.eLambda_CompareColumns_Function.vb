' Drives a comparison between a primary and a secondary column over the selected worksheets of the
' chosen open workbooks, hands the results to Excel export steps, and can copy them into a newly
' saved .xlsx file. After checking the form's choices, the method walks each name in
' eLambda_WorkbookNames and, inside it, each name in eLambda_WorksheetNames that the workbook
' really holds, setting shared field, table, difference, grouping and audit values for that
' worksheet. One checked result option runs through a single branch that can export and save by
' itself; two or more run one after another in a fixed order, each writing through
' Load_to_Excel_Sheet or Load_to_Excel_Sheet1. Each worksheet pass then goes through a shared save
' and delete step, an optional index sheet and a save of the active workbook, and EndRun turns
' Excel's alerts and screen updating back on. Option Compare Text makes string comparisons with =
' in this file ignore case.
Option Compare Text

Imports System.IO
Imports System.Management
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.Serialization.Formatters.Binary
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Text.RegularExpressions

Partial Public Class Frm_CompareColumns
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing: its input is the form's controls plus shared fields,
    ''' and its output is Excel workbooks, message boxes and shared fields such as gReIncrVal,
    ''' ClassifyDiff and the ALgRe values. It leaves through Exit Sub during validation, through
    ''' EndRun when a group-by field is refused, or by finishing both loops and falling into the
    ''' same EndRun steps.
    ''' </summary>
    Private Sub eLambda_CompareColumns_Function()

        '-----------------------------------------------------------------------------------------------------------------------------
        'Task                   Compare Columns
        'Input fields           Any table with flat file structure (with rows and columns)
        'Selection Criteria     Select table, primary field, secondary field and operation to be performed
        'Operation              This function compares between 2 columns in the same table and displays all unique items which are 
        '                       A) Avl in both
        '                       B) Unique in both and
        '                       C) Avl in Primary
        '                       d) Avl in secondary
        '                       e) consolidated 
        'Subclause              6.4 of Bank
        '-------------------------------------------------------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------------------------------------------------------

        Dim i As Integer

        ' Alerts and screen updating stay off for the run so that SaveAs overwrites and sheet
        ' deletes go through without prompts. They are turned back on at the end of the method,
        ' which a refused group-by field reaches at EndRun.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' The checks run in a fixed order, and each stops at the first missing choice with a
        ' message and Exit Sub, before any window is activated or the progress bar is started.
        If Cbo_SelectWorksheet.SelectedItem = "" Then
            MessageBox.Show("Please select worksheet to perform this funtion", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The primary field counts as unset only while its combo box shows the placeholder item,
        ' matched without regard to case. Any other selected item passes, and nothing here
        ' compares the primary choice with the secondary one, so both may name the same column.
        If Cbo_PrimaryFld.SelectedItem = "-Please select primary field-" Then
            MessageBox.Show("Please select primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Same placeholder test for the secondary field. The later group-by refusal looks only at
        ' the primary field, never at this one.
        If Cbo_SecondaryFld.SelectedItem = "-Please select secondary field-" Then
            MessageBox.Show("Please select secondary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' At least one of the five result options must be checked. From here on, the number
        ' checked picks the path: exactly one selects the matching single-option branch below, and
        ' two or more fall to the final Else, which runs each checked option in turn.
        If Chk_Avl_In_Both.Checked = False And Chk_Unique_In_Both.Checked = False And Chk_Avl_In_Primary.Checked = False And Chk_Avl_In_Secondary.Checked = False And Chk_Consolidate.Checked = False Then
            MessageBox.Show("Please select atleast one result option to perfotm this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Folder and name are required only when results go to a new workbook. They are joined
        ' later as folder, backslash, name and .xlsx, so folder C:\Work and name Result give
        ' C:\Work\Result.xlsx; a name typed as Result.xlsx becomes Result.xlsx.xlsx.
        If Rb_NewWorkbook.Checked Then

            If Txt_ExistingLocation.Text = "" Then
                MessageBox.Show("Please enter/select saving location", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Txt_TempName.Text = "" Then
                MessageBox.Show("Please enter workbook name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        End If

        ' wb keeps the name of the workbook active when the run starts. The loop activates other
        ' workbooks, and later steps come back to this one by name after a failed save and before
        ' deleting the sheets listed in AryClassifyDel or AryBenfordFldDel.
        Dim wb As String = Nothing
        wb = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' ActiveSheet is assigned the active sheet's name, a string, and that name is appended to
        ' AryBenfordFld, whose count later decides which sheets the shared save step copies. The
        ' list is not cleared in this method, so names placed in it before the run stay in front
        ' of this one.
        ActiveSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
        AryBenfordFld.Add(ActiveSheet)

        ' The bar started here is ended at SkipTable after each worksheet and at EndRun; each
        ' result path starts it again before building results.
        STartProgressBar()

        ' Each entry is used as a window caption to find its workbook. The bound is read once when
        ' the loop starts, so entries added to the list during the run are not visited.
        For aa = 0 To eLambda_WorkbookNames.Count - 1

            Dim t As String = eLambda_WorkbookNames(aa).ToString

            Try
                ' The window is found by its caption. If no window has that caption, this workbook is
                ' skipped.
                Globals.ThisAddIn.Application.Windows(t).Activate()
            Catch ex As Exception
                Continue For
            End Try

            ' s is set to the full path and file name of the workbook just activated, replacing
            ' the value from the previous pass.
            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

            ' Rebuilt for each workbook, this list holds the names of its worksheets and serves
            ' only to skip requested worksheet names the workbook does not have.
            Dim Classification As New ArrayList 'Stores classification for a table
            ' aRow has no type, so each sheet is an Object and .Name is looked up at run time. If
            ' reading the sheets fails part way, the error is swallowed and the list keeps the
            ' names read so far; names after that point are then skipped as if absent.
            Dim aRow
            Try
                For Each aRow In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    Classification.Add(aRow.Name)
                Next
            Catch ex As Exception
            End Try

            ' eLambda_WorksheetNames is one list for all workbooks: each name is tried against
            ' every workbook of the outer loop, and a workbook processes only the names it holds.
            For bb = 0 To eLambda_WorksheetNames.Count - 1
                Dim w As String = eLambda_WorksheetNames(bb).ToString

                ' ArrayList.Contains compares with Equals, which is case-sensitive whatever Option
                ' Compare Text says. A requested name Ledger is therefore skipped in a workbook
                ' whose sheet is called LEDGER, and the jump still ends the progress bar and saves
                ' the active workbook at SkipTable.
                If Classification.Contains(w) = True Then
                Else
                    GoTo SkipTable
                End If

                ' For w = Ledger the status text reads Loading "Ledger" Results...Please Wait,
                ' with the name in double quotes.
                WINCER_PF.processThread.Show("Loading """ & w & """ Results...Please Wait")

                'The sheetname should be equal to array element value at bb index
                tabname = w & "$"

                ' This outer Try only wraps building the difference expressions; the inner Try
                ' already catches every error in the loop, so the assignment to ClassifyDiff is
                ' still reached.
                Try
                    '===========================================================================
                    'To load difference fields for performing calculation
                    '===========================================================================

                    Dim Str_DieFieldsToShow As String = Nothing

                    Try

                        ' Each item in lstDifferenceFlds gives one column expression, numbered
                        ' from 1 in list order and joined with commas. Items Debit--->Credit and
                        ' Opening--->Closing give IIF(IsNull([Debit]),0,[Debit]) -
                        ' IIF(IsNull([Credit]),0,[Credit]) As Difference1, then the same form for
                        ' Opening and Closing As Difference2.
                        For flds = 0 To lstDifferenceFlds.Items.Count - 1

                            Dim stLstitem As String = lstDifferenceFlds.Items(flds).ToString
                            ' The text is split at the arrow, so a field name that itself
                            ' contains a comma stays whole. An item without the arrow has no
                            ' arylst(1) and throws; the catch then leaves the text built so far,
                            ' with its trailing comma, to be copied into ClassifyDiff.
                            Dim arylst As String() = stLstitem.Split(New String() {"--->"}, StringSplitOptions.None)

                            ' Each side is bracketed and wrapped in IIF(IsNull(...),0,...), so a
                            ' Null on either side counts as zero instead of making the whole
                            ' difference Null; Debit 500 with an empty Credit gives 500.
                            Dim Ltefld As String = "[" + arylst(0).ToString + "]"
                            Dim Rtefld As String = "[" + arylst(1).ToString + "]"

                            Str_DieFieldsToShow = Str_DieFieldsToShow & "IIF(IsNull(" & Ltefld & "),0," & Ltefld & ")" & " - " & "IIF(IsNull(" & Rtefld & "),0," & Rtefld & ")" & " As Difference" & flds + 1 & ","

                        Next

                        ' TrimEnd drops the comma left after the last expression. With an empty
                        ' list the text is still Nothing, so TrimEnd throws and the catch leaves
                        ' Nothing to be copied into ClassifyDiff.
                        Str_DieFieldsToShow = Str_DieFieldsToShow.TrimEnd(",")

                    Catch ex As Exception

                    End Try

                    ' ClassifyDiff is a shared field rebuilt on every worksheet pass from the same
                    ' list box, so each worksheet gets the same difference text.
                    ClassifyDiff = Str_DieFieldsToShow

                Catch ex As Exception

                End Try
                ' Everything from here up to the index sheet step sits in one Try; an unexpected
                ' error anywhere inside is swallowed and the pass falls through to SkipTable, so
                ' one failing worksheet does not stop the others.
                Try

                    ' The chosen names are wrapped in square brackets so names with spaces can be
                    ' used as column names; Invoice No becomes [Invoice No]. These two values are
                    ' the same for every worksheet in the run.
                    gReFirstFld = "[" & Cbo_PrimaryFld.SelectedItem & "]" 'First field
                    gReSecFld = "[" & Cbo_SecondaryFld.SelectedItem & "]" 'Second field

                    ' Tabname and tabname are one identifier in Visual Basic, so this replaces the
                    ' value built from w in this loop. The table read is the worksheet w of this
                    ' pass, in brackets with the trailing $ that marks a worksheet as a table in
                    ' Jet/ACE SQL. For "Ledger" the value is "[Ledger$]".
                    Tabname = "[" & w & "$]"

                    ' Exactly one option checked. The five single-option branches run the same
                    ' steps and differ only in the gReIncrVal value set first: check group-by
                    ' fields, set grouping and audit values, close the form, then either log a
                    ' template entry or build results and export them.
                    If Chk_Avl_In_Both.Checked = True And Chk_Unique_In_Both.Checked = False And Chk_Avl_In_Primary.Checked = False And Chk_Avl_In_Secondary.Checked = False And Chk_Consolidate.Checked = False Then

                        ' The value names the comparison for the calls that follow and is copied
                        ' into ALgReIncrVal below. Across all branches it takes one of five
                        ' values: Avl_In_Both, Avl_In_Unique, Only_In_Primary, Only_In_Secondary
                        ' or Consolidate.
                        gReIncrVal = "Avl_In_Both" 'Select check box - "Available in Both"

                        ' The primary field cannot also be a group-by field. The test is
                        ' case-insensitive under Option Compare Text, and the method leaves at
                        ' EndRun before the form is closed or any result is built.
                        For i = 0 To lstGrpSelFlds.Items.Count - 1

                            If lstGrpSelFlds.GetItemChecked(i) Then
                                If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(i) Then
                                    MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                    GoTo EndRun
                                End If
                            End If
                        Next

                        ' AddGroupByFieldsPost is handed the group-by list box, and the test right
                        ' after it reads gReGroupBy, so this call has to come before that test.
                        AddGroupByFieldsPost(lstGrpSelFlds)

                        ' gReGroupCmd and gReComma change together: both are cleared when
                        ' gReGroupBy is Nothing, and otherwise they become Group By and a comma.
                        If gReGroupBy = Nothing Then
                            gReGroupCmd = Nothing 'Create gReGroupCmd VARIABLE(GROUP BY)
                            gReComma = Nothing
                        Else
                            gReGroupCmd = "Group By" 'Create gReGroupCmd VARIABLE(GROUP BY)
                            gReComma = ","
                        End If

                        ' EmptyAuditLogVariables is called before the ALgRe fields are assigned,
                        ' so the assignments below are the last ones made for this option.
                        EmptyAuditLogVariables()

                        ' The audit copies take whatever the shared values hold now. Only
                        ' gReFirstFld, gReSecFld and gReIncrVal are set in this method;
                        ' gRePeriodType, gReRngFrom, gReRngTo, gReCondtoDisp and gReActualcond
                        ' keep the values other code last gave them.
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReActualcond = gReActualcond
                        ' Check name and function name are both recorded as CompareColumns for
                        ' every option, so in the audit values the options differ only by
                        ' ALgReIncrVal.
                        ALgRechkFunc = "CompareColumns"
                        ALgReActualFuncName = "CompareColumns"

                        Try
                            ' A new list is made each time and filled with the text of each
                            ' checked input field in list order; if reading fails part way, the
                            ' list keeps the fields read so far and the error is dropped.
                            gRESelFld_ToDis = New ArrayList
                            For l = 0 To Lst_SelInputFld.Items.Count - 1

                                If Lst_SelInputFld.GetItemChecked(l) Then
                                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(l).ToString)
                                End If

                            Next
                        Catch ex As Exception
                        End Try

                        ' DoEvents lets waiting window messages, such as repaints, be handled
                        ' before the form closes.
                        System.Windows.Forms.Application.DoEvents()

                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                        GFName = "CompareColumns"

                        ' Close does not stop this method: the code after it, and every later
                        ' pass, keeps reading this form's controls, such as Rb_ExcelSheet,
                        ' Rb_NewWorkbook, the text boxes and Chk_IndexSheet.
                        Me.Close()

                        ' eCTemp equal to Yes, in any case, takes the template path: no result is
                        ' built or exported here, AddTo_TemplateLog(1) records the run, and
                        ' Chk_IndexSheet is cleared so the index sheet step at the end of the pass
                        ' is skipped.
                        If eCTemp = "Yes" Then

                            gReReRunStatus = False

                            Chk_IndexSheet.Checked = False
                            temp_GFunName = "CompareColumns"
                            AddTo_TemplateLog(1)
                        Else
                            ' A new FrmNavigate is created for this option; this method does not
                            ' show it and calls only its LoadClassify and ExportToExcel.
                            Dim objFormResult As New FrmNavigate
                            STartProgressBar()
                            With objFormResult

                                ' If FrmResultsEarlyBinding returns False, WINCER_Err_Msg is shown
                                ' and the pass goes on at SkipTable, so later worksheets and
                                ' workbooks are still processed.
                                If FrmResultsEarlyBinding() Then
                                    ' After FrmResultsEarlyBinding returns True, the first table
                                    ' of the shared DataSet cDs is checked. With no rows a message
                                    ' is shown and nothing is exported, but the shared save step
                                    ' after the branches still runs.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        System.Windows.Forms.MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else

                                        ' Export happens only when Rb_ExcelSheet is checked;
                                        ' otherwise a non-empty result leaves this branch with
                                        ' nothing written by it.
                                        If Rb_ExcelSheet.Checked = True Then

                                            ' Both lists are emptied before LoadClassify and
                                            ' ExportToExcel, so any names they hold afterwards
                                            ' were added during this export; the copy and delete
                                            ' steps below read them.
                                            AryClassifyFld.Clear()
                                            AryClassifyDel.Clear()
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            objFormResult.LoadClassify()
                                            objFormResult.ExportToExcel()

                                            Try

                                                If Rb_NewWorkbook.Checked = True Then

                                                    ' NewFileName holds only the file name with .xlsx,
                                                    ' while savVar holds the folder with a trailing
                                                    ' backslash; the name alone is used later to find
                                                    ' the saved workbook in the Workbooks collection.
                                                    Dim savVar As String = Txt_ExistingLocation.Text & "\"
                                                    NewFileName = Txt_TempName.Text & ".xlsx"
                                                    Dim CVal As Integer = 0
                                                    CVal = AryClassifyFld.Count
                                                    ' Only one or two names are handled. Selecting the
                                                    ' sheets as a group and calling Copy with no target
                                                    ' makes Excel place copies of them in a new
                                                    ' workbook, which becomes the active one and is what
                                                    ' SaveAs saves. With any other count nothing is
                                                    ' copied and SaveAs acts on whichever workbook is
                                                    ' active.
                                                    Select Case CVal
                                                        Case 1
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Copy()
                                                        Case 2
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Copy()
                                                    End Select

                                                    ' ChDir makes the target folder the current folder
                                                    ' of the process; SaveAs is given the full path as
                                                    ' well.
                                                    ChDir(savVar)
                                                    ' xlOpenXMLWorkbook matches the ".xlsx" extension.
                                                    ' With alerts off, an existing file of the same name
                                                    ' is replaced without asking. Any failure in this
                                                    ' block is shown and skips the delete step.
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(filename:=savVar & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook,
                                                                                                        CreateBackup:=False)
                                                End If

                                            Catch ex As Exception
                                                ' A failed copy or save ends the bar, shows the
                                                ' exception's message and activates the starting
                                                ' workbook by name before jumping to SkipTable, so
                                                ' the save there writes that workbook and this
                                                ' worksheet's shared save and index sheet steps are
                                                ' skipped.
                                                EndProgressBar()
                                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Globals.ThisAddIn.Application.Workbooks(wb).Activate()
                                                GoTo SkipTable
                                            End Try

                                            '============================================================================
                                            'Delete sheet created while coping existing sheet
                                            '============================================================================
                                            Try

                                                If Rb_NewWorkbook.Checked = True Then
                                                    ' The starting workbook is activated first because
                                                    ' Application.Sheets looks names up in the active
                                                    ' workbook. One Try covers the whole loop, so the
                                                    ' first delete that fails silently ends the
                                                    ' remaining ones.
                                                    Globals.ThisAddIn.Application.Workbooks(wb).Activate()

                                                    For xx = 0 To AryClassifyDel.Count - 1

                                                        Dim sheetname As String = Nothing
                                                        sheetname = AryClassifyDel(xx).ToString

                                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                                        ' Worksheet.Delete asks for confirmation while
                                                        ' alerts are on, so they are set off right before
                                                        ' each delete.
                                                        Globals.ThisAddIn.Application.Sheets(sheetname).Delete()

                                                    Next

                                                    ' The saved workbook is found by its file name, for
                                                    ' example Result.xlsx, and left active for the
                                                    ' shared save step and the save at SkipTable.
                                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                                End If


                                            Catch ex As Exception
                                            End Try

                                        End If

                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    GoTo SkipTable
                                End If


                            End With
                        End If

                    ElseIf Chk_Avl_In_Both.Checked = False And Chk_Unique_In_Both.Checked = True And Chk_Avl_In_Primary.Checked = False And Chk_Avl_In_Secondary.Checked = False And Chk_Consolidate.Checked = False Then

                        ' This branch serves the unique-in-both check box alone; apart from this
                        ' value every step matches the first single-option branch.
                        gReIncrVal = "Avl_In_Unique" 'Select checkbox - "Unique available in Both"
                        For i = 0 To lstGrpSelFlds.Items.Count - 1

                            If lstGrpSelFlds.GetItemChecked(i) Then
                                ' With primary field Amount and a checked group-by item amount,
                                ' the test matches because case is ignored, and the run stops at
                                ' EndRun with the form still open and no result built.
                                If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(i) Then
                                    MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                    GoTo EndRun
                                End If
                            End If

                        Next

                        ' The grouping pieces are rebuilt for this option from the current check
                        ' marks in lstGrpSelFlds, the same list box read by the refusal test just
                        ' above.
                        AddGroupByFieldsPost(lstGrpSelFlds)

                        If gReGroupBy = Nothing Then
                            gReGroupCmd = Nothing 'Create gReGroupCmd VARIABLE(GROUP BY)
                            gReComma = Nothing
                        Else
                            gReGroupCmd = "Group By" 'Create gReGroupCmd VARIABLE(GROUP BY)
                            gReComma = ","
                        End If

                        ' The audit values are refilled after clearing, so ALgReIncrVal here ends
                        ' as Avl_In_Unique.
                        EmptyAuditLogVariables()

                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReActualcond = gReActualcond
                        ALgRechkFunc = "CompareColumns"
                        ALgReActualFuncName = "CompareColumns"

                        ' gRESelFld_ToDis is replaced, not added to, so fields checked on an
                        ' earlier pass do not pile up in it.
                        Try
                            gRESelFld_ToDis = New ArrayList
                            For l = 0 To Lst_SelInputFld.Items.Count - 1
                                If Lst_SelInputFld.GetItemChecked(l) Then
                                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(l).ToString)
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        System.Windows.Forms.Application.DoEvents()

                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                        GFName = "CompareColumns"

                        ' The form is closed before the results are built; from here the method
                        ' goes on with the form no longer shown.
                        Me.Close()

                        ' In template mode gReReRunStatus is set to False and temp_GFunName to
                        ' CompareColumns before AddTo_TemplateLog(1) is called, so the log call
                        ' sees these values.
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            Chk_IndexSheet.Checked = False
                            temp_GFunName = "CompareColumns"
                            AddTo_TemplateLog(1)
                        Else
                            Dim objFormResult As New FrmNavigate
                            STartProgressBar()

                            With objFormResult

                                ' Here too a False return shows WINCER_Err_Msg and jumps to
                                ' SkipTable; that jump also passes over the shared save step and
                                ' the index sheet for this worksheet.
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        System.Windows.Forms.MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else

                                        If Rb_ExcelSheet.Checked = True Then

                                            ' Clearing AryClassifyFld and AryClassifyDel here also
                                            ' drops names left by the previous worksheet's export.
                                            AryClassifyFld.Clear()
                                            AryClassifyDel.Clear()
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            objFormResult.LoadClassify()
                                            objFormResult.ExportToExcel()

                                            Try

                                                If Rb_NewWorkbook.Checked = True Then

                                                    Dim savVar As String = Txt_ExistingLocation.Text & "\"
                                                    NewFileName = Txt_TempName.Text & ".xlsx"
                                                    Dim CVal As Integer = 0
                                                    CVal = AryClassifyFld.Count
                                                    ' AryClassifyFld decides what is copied: one name
                                                    ' copies one sheet, two names copy both into the
                                                    ' same new workbook.
                                                    Select Case CVal
                                                        Case 1
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Copy()
                                                        Case 2
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Copy()
                                                    End Select

                                                    ChDir(savVar)
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(filename:=savVar & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook,
                                                                                                        CreateBackup:=False)
                                                End If

                                            Catch ex As Exception
                                                ' The inner loop does not activate workbook t again,
                                                ' so after this failure the next worksheet pass in
                                                ' this workbook starts with the starting workbook
                                                ' active.
                                                EndProgressBar()
                                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Globals.ThisAddIn.Application.Workbooks(wb).Activate()
                                                GoTo SkipTable
                                            End Try

                                            '============================================================================
                                            'Delete sheet created while coping existing sheet
                                            '============================================================================
                                            Try

                                                If Rb_NewWorkbook.Checked = True Then
                                                    Globals.ThisAddIn.Application.Workbooks(wb).Activate()

                                                    ' Each name in AryClassifyDel is deleted from the
                                                    ' starting workbook; an empty list deletes nothing
                                                    ' and goes straight to activating the saved file.
                                                    For xx = 0 To AryClassifyDel.Count - 1

                                                        Dim sheetname As String = Nothing
                                                        sheetname = AryClassifyDel(xx).ToString

                                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                                        Globals.ThisAddIn.Application.Sheets(sheetname).Delete()

                                                    Next
                                                    ' If no open workbook has this file name, the error
                                                    ' is swallowed and the starting workbook stays
                                                    ' active.
                                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                                End If

                                            Catch ex As Exception
                                            End Try
                                        End If
                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    GoTo SkipTable
                                End If
                            End With

                        End If

                    ElseIf Chk_Avl_In_Both.Checked = False And Chk_Unique_In_Both.Checked = False And Chk_Avl_In_Primary.Checked = True And Chk_Avl_In_Secondary.Checked = False And Chk_Consolidate.Checked = False Then

                        ' Only_In_Primary is set for the primary-only check box; the steps below
                        ' repeat those of the first branch.
                        gReIncrVal = "Only_In_Primary" 'Select checkbox - "Available in Primary only"

                        For i = 0 To lstGrpSelFlds.Items.Count - 1

                            If lstGrpSelFlds.GetItemChecked(i) Then
                                ' The refusal compares the primary field with each checked
                                ' group-by item; an unchecked item with the same name does not
                                ' stop the run.
                                If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(i) Then
                                    MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                    GoTo EndRun
                                End If
                            End If

                        Next

                        ' The test on gReGroupBy follows at once, so the grouping pieces reflect
                        ' the state left by this call.
                        AddGroupByFieldsPost(lstGrpSelFlds)

                        If gReGroupBy = Nothing Then
                            gReGroupCmd = Nothing 'Create gReGroupCmd VARIABLE(GROUP BY)
                            gReComma = Nothing
                        Else
                            gReGroupCmd = "Group By" 'Create gReGroupCmd VARIABLE(GROUP BY)
                            gReComma = ","
                        End If

                        EmptyAuditLogVariables()

                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReActualcond = gReActualcond
                        ALgRechkFunc = "CompareColumns"
                        ALgReActualFuncName = "CompareColumns"

                        'Subroutine to display selected fields on results page of frmNavigatwe
                        Try
                            ' For checked items Date and Amount in that order, gRESelFld_ToDis
                            ' becomes a two-item list Date, Amount.
                            gRESelFld_ToDis = New ArrayList
                            For l = 0 To Lst_SelInputFld.Items.Count - 1
                                If Lst_SelInputFld.GetItemChecked(l) Then
                                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(l).ToString)
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        System.Windows.Forms.Application.DoEvents()

                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                        GFName = "CompareColumns"

                        Me.Close()

                        ' Only the text Yes, ignoring case, takes the template path; any other
                        ' value of eCTemp, including Nothing, builds results.
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            Chk_IndexSheet.Checked = False
                            temp_GFunName = "CompareColumns"
                            AddTo_TemplateLog(1)
                        Else

                            Dim objFormResult As New FrmNavigate
                            STartProgressBar()

                            With objFormResult

                                ' FrmResultsEarlyBinding is called on this form, not on
                                ' objFormResult: an unqualified name inside a With block is not
                                ' resolved against the With object, which is why LoadClassify and
                                ' ExportToExcel are called on objFormResult explicitly.
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        System.Windows.Forms.MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else

                                        ' With a result and Rb_ExcelSheet unchecked, nothing is
                                        ' exported here; the shared save step still copies the
                                        ' sheets named in AryBenfordFld if a new workbook was
                                        ' chosen.
                                        If Rb_ExcelSheet.Checked = True Then

                                            AryClassifyFld.Clear()
                                            AryClassifyDel.Clear()
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            objFormResult.LoadClassify()
                                            objFormResult.ExportToExcel()

                                            Try

                                                If Rb_NewWorkbook.Checked = True Then

                                                    ' Folder D:\Audit with name Primary gives the path
                                                    ' D:\Audit\Primary.xlsx and NewFileName
                                                    ' Primary.xlsx.
                                                    Dim savVar As String = Txt_ExistingLocation.Text & "\"
                                                    NewFileName = Txt_TempName.Text & ".xlsx"
                                                    Dim CVal As Integer = 0
                                                    CVal = AryClassifyFld.Count
                                                    Select Case CVal
                                                        Case 1
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Copy()
                                                        Case 2
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Copy()
                                                    End Select

                                                    ChDir(savVar)
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(filename:=savVar & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook,
                                                                                                        CreateBackup:=False)
                                                End If

                                            Catch ex As Exception
                                                EndProgressBar()
                                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Globals.ThisAddIn.Application.Workbooks(wb).Activate()
                                                GoTo SkipTable
                                            End Try

                                            '============================================================================
                                            'Delete sheet created while coping existing sheet
                                            '============================================================================
                                            Try

                                                ' Deletes run only when a new workbook was chosen
                                                ' and only after a copy and save that did not throw,
                                                ' since a failure jumps to SkipTable first.
                                                If Rb_NewWorkbook.Checked = True Then
                                                    Globals.ThisAddIn.Application.Workbooks(wb).Activate()

                                                    For xx = 0 To AryClassifyDel.Count - 1

                                                        Dim sheetname As String = Nothing
                                                        sheetname = AryClassifyDel(xx).ToString

                                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                                        Globals.ThisAddIn.Application.Sheets(sheetname).Delete()

                                                    Next
                                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                                End If

                                            Catch ex As Exception
                                            End Try
                                        End If

                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    GoTo SkipTable
                                End If
                            End With
                        End If

                    ElseIf Chk_Avl_In_Both.Checked = False And Chk_Unique_In_Both.Checked = False And Chk_Avl_In_Primary.Checked = False And Chk_Avl_In_Secondary.Checked = True And Chk_Consolidate.Checked = False Then

                        ' Only_In_Secondary is set for the secondary-only check box. The refusal
                        ' test below still looks at the primary field, not the secondary one.
                        gReIncrVal = "Only_In_Secondary" 'Select checkbox - "Available in Secondary only"

                        For i = 0 To lstGrpSelFlds.Items.Count - 1

                            If lstGrpSelFlds.GetItemChecked(i) Then
                                If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(i) Then
                                    MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                    GoTo EndRun
                                End If
                            End If

                        Next

                        AddGroupByFieldsPost(lstGrpSelFlds)

                        If gReGroupBy = Nothing Then
                            gReGroupCmd = Nothing 'Create gReGroupCmd VARIABLE(GROUP BY)
                            gReComma = Nothing
                        Else
                            gReGroupCmd = "Group By" 'Create gReGroupCmd VARIABLE(GROUP BY)
                            gReComma = ","
                        End If

                        EmptyAuditLogVariables()

                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReActualcond = gReActualcond
                        ALgRechkFunc = "CompareColumns"
                        ALgReActualFuncName = "CompareColumns"

                        'Subroutine to display selected fields on results page of frmNavigatwe
                        Try
                            gRESelFld_ToDis = New ArrayList
                            For l = 0 To Lst_SelInputFld.Items.Count - 1
                                If Lst_SelInputFld.GetItemChecked(l) Then
                                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(l).ToString)
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        System.Windows.Forms.Application.DoEvents()

                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                        GFName = "CompareColumns"

                        Me.Close()

                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            Chk_IndexSheet.Checked = False
                            temp_GFunName = "CompareColumns"
                            ' AddTo_TemplateLog is given 1 in every branch of this method.
                            AddTo_TemplateLog(1)
                        Else

                            Dim objFormResult As New FrmNavigate
                            STartProgressBar()

                            With objFormResult

                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        System.Windows.Forms.MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else

                                        If Rb_ExcelSheet.Checked = True Then

                                            AryClassifyFld.Clear()
                                            AryClassifyDel.Clear()
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            objFormResult.LoadClassify()
                                            objFormResult.ExportToExcel()

                                            Try

                                                If Rb_NewWorkbook.Checked = True Then

                                                    Dim savVar As String = Txt_ExistingLocation.Text & "\"
                                                    NewFileName = Txt_TempName.Text & ".xlsx"
                                                    Dim CVal As Integer = 0
                                                    ' Three or more names in AryClassifyFld fall outside
                                                    ' the Select Case, so no sheet is copied before
                                                    ' SaveAs.
                                                    CVal = AryClassifyFld.Count
                                                    Select Case CVal
                                                        Case 1
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Copy()
                                                        Case 2
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Copy()
                                                    End Select

                                                    ChDir(savVar)
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(filename:=savVar & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook,
                                                                                                        CreateBackup:=False)
                                                End If

                                            Catch ex As Exception
                                                EndProgressBar()
                                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Globals.ThisAddIn.Application.Workbooks(wb).Activate()
                                                GoTo SkipTable
                                            End Try

                                            '============================================================================
                                            'Delete sheet created while coping existing sheet
                                            '============================================================================
                                            Try

                                                If Rb_NewWorkbook.Checked = True Then
                                                    Globals.ThisAddIn.Application.Workbooks(wb).Activate()

                                                    For xx = 0 To AryClassifyDel.Count - 1

                                                        Dim sheetname As String = Nothing
                                                        sheetname = AryClassifyDel(xx).ToString

                                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                                        Globals.ThisAddIn.Application.Sheets(sheetname).Delete()

                                                    Next
                                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                                End If

                                            Catch ex As Exception
                                            End Try
                                        End If

                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    GoTo SkipTable
                                End If
                            End With
                        End If

                    ElseIf Chk_Avl_In_Both.Checked = False And Chk_Unique_In_Both.Checked = False And Chk_Avl_In_Primary.Checked = False And Chk_Avl_In_Secondary.Checked = False And Chk_Consolidate.Checked = True Then

                        ' Consolidate is set for the consolidated check box; this is the last of
                        ' the five single-option branches.
                        gReIncrVal = "Consolidate" 'Select checkbox - "Consolidate"

                        For i = 0 To lstGrpSelFlds.Items.Count - 1

                            If lstGrpSelFlds.GetItemChecked(i) Then
                                If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(i) Then
                                    MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                    GoTo EndRun
                                End If
                            End If

                        Next

                        AddGroupByFieldsPost(lstGrpSelFlds)

                        If gReGroupBy = Nothing Then
                            gReGroupCmd = Nothing 'Create gReGroupCmd VARIABLE(GROUP BY)
                            gReComma = Nothing
                        Else
                            gReGroupCmd = "Group By" 'Create gReGroupCmd VARIABLE(GROUP BY)
                            gReComma = ","
                        End If

                        EmptyAuditLogVariables()

                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgRePeriodType = gRePeriodType
                        ALgReIncrVal = gReIncrVal
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReActualcond = gReActualcond
                        ALgRechkFunc = "CompareColumns"
                        ALgReActualFuncName = "CompareColumns"

                        'Subroutine to display selected fields on results page of frmNavigatwe
                        Try
                            gRESelFld_ToDis = New ArrayList
                            For l = 0 To Lst_SelInputFld.Items.Count - 1
                                If Lst_SelInputFld.GetItemChecked(l) Then
                                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(l).ToString)
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        System.Windows.Forms.Application.DoEvents()

                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                        GFName = "CompareColumns"

                        Me.Close()

                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            Chk_IndexSheet.Checked = False
                            temp_GFunName = "CompareColumns"
                            ' The template log call here sees temp_GFunName as CompareColumns,
                            ' just as for the other options, so the option itself is not part of
                            ' what is set right before the call.
                            AddTo_TemplateLog(1)
                        Else

                            Dim objFormResult As New FrmNavigate
                            STartProgressBar()

                            With objFormResult

                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        System.Windows.Forms.MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else

                                        If Rb_ExcelSheet.Checked = True Then

                                            AryClassifyFld.Clear()
                                            AryClassifyDel.Clear()
                                            Globals.ThisAddIn.Application.DisplayAlerts = False
                                            Globals.ThisAddIn.Application.ScreenUpdating = False
                                            objFormResult.LoadClassify()
                                            objFormResult.ExportToExcel()

                                            Try

                                                If Rb_NewWorkbook.Checked = True Then

                                                    Dim savVar As String = Txt_ExistingLocation.Text & "\"
                                                    NewFileName = Txt_TempName.Text & ".xlsx"
                                                    Dim CVal As Integer = 0
                                                    CVal = AryClassifyFld.Count
                                                    Select Case CVal
                                                        Case 1
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0))}).Copy()
                                                        Case 2
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Select()
                                                            Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryClassifyFld(0)), CStr(AryClassifyFld(1))}).Copy()
                                                    End Select

                                                    ChDir(savVar)
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(filename:=savVar & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook,
                                                                                                        CreateBackup:=False)
                                                End If

                                            Catch ex As Exception
                                                EndProgressBar()
                                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Globals.ThisAddIn.Application.Workbooks(wb).Activate()
                                                GoTo SkipTable
                                            End Try

                                            '============================================================================
                                            'Delete sheet created while coping existing sheet
                                            '============================================================================
                                            Try

                                                If Rb_NewWorkbook.Checked = True Then
                                                    Globals.ThisAddIn.Application.Workbooks(wb).Activate()

                                                    For xx = 0 To AryClassifyDel.Count - 1

                                                        Dim sheetname As String = Nothing
                                                        sheetname = AryClassifyDel(xx).ToString

                                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                                        Globals.ThisAddIn.Application.Sheets(sheetname).Delete()

                                                    Next
                                                    Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                                End If

                                            Catch ex As Exception
                                            End Try

                                        End If
                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    GoTo SkipTable
                                End If
                            End With
                        End If

                    Else 'More than one check box selected
                        ' Two or more options are checked. Each checked option runs the full
                        ' sequence in a fixed order: Avl_In_Both, Avl_In_Unique, Only_In_Primary,
                        ' Only_In_Secondary, Consolidate. With Avl_In_Both and Only_In_Primary
                        ' checked, two runs happen and gReIncrVal ends as Only_In_Primary. These
                        ' blocks do not copy or save a new workbook themselves; that is left to
                        ' the shared save step.
                        If Chk_Avl_In_Both.Checked = True Then
                            gReIncrVal = "Avl_In_Both" 'Select check box - "Available in Both"

                            For i = 0 To lstGrpSelFlds.Items.Count - 1

                                If lstGrpSelFlds.GetItemChecked(i) Then
                                    ' The refusal test is repeated at the start of each checked
                                    ' option; a refusal at any of them jumps to EndRun and drops
                                    ' the options not yet run.
                                    If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(i) Then
                                        MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        GoTo EndRun
                                    End If
                                End If
                            Next

                            AddGroupByFieldsPost(lstGrpSelFlds)

                            If gReGroupBy = Nothing Then
                                gReGroupCmd = Nothing 'Create gReGroupCmd VARIABLE(GROUP BY)
                                gReComma = Nothing
                            Else
                                gReGroupCmd = "Group By" 'Create gReGroupCmd VARIABLE(GROUP BY)
                                gReComma = ","
                            End If

                            EmptyAuditLogVariables()

                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgRechkFunc = "CompareColumns"
                            ALgReActualFuncName = "CompareColumns"

                            Try
                                gRESelFld_ToDis = New ArrayList
                                For l = 0 To Lst_SelInputFld.Items.Count - 1

                                    If Lst_SelInputFld.GetItemChecked(l) Then
                                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(l).ToString)
                                    End If

                                Next
                            Catch ex As Exception
                            End Try

                            System.Windows.Forms.Application.DoEvents()

                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                            GFName = "CompareColumns"

                            ' Close is called again for each checked option; the later options
                            ' keep reading the same form's check boxes and list boxes.
                            Me.Close()

                            ' In template mode every checked option logs through
                            ' AddTo_TemplateLog(1), once per option, and none builds results.
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                Chk_IndexSheet.Checked = False
                                temp_GFunName = "CompareColumns"
                                AddTo_TemplateLog(1)
                            Else
                                Dim objFormResult As New FrmNavigate
                                STartProgressBar()

                                With objFormResult

                                    ' A failure here ends this worksheet's pass at SkipTable, so
                                    ' options later in the order and the shared save block are
                                    ' skipped for it.
                                    If FrmResultsEarlyBinding() Then
                                        ' Unlike the single-option branches, no message box is
                                        ' shown for an empty result: Load_to_Excel_Sheet1 is
                                        ' called when the first table of cDs has no rows and
                                        ' Load_to_Excel_Sheet otherwise, whatever Rb_ExcelSheet
                                        ' says.
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            Call Load_to_Excel_Sheet1()
                                        Else
                                            Call Load_to_Excel_Sheet()
                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        GoTo SkipTable
                                    End If

                                    ' The bar is ended after either load call; the next checked
                                    ' option starts it again.
                                    EndProgressBar()

                                End With
                            End If
                        End If

                        ' Each option has its own If, not ElseIf, so every checked option runs;
                        ' this one follows Avl_In_Both.
                        If Chk_Unique_In_Both.Checked = True Then
                            gReIncrVal = "Avl_In_Unique" 'Select checkbox - "Unique available in Both"
                            For i = 0 To lstGrpSelFlds.Items.Count - 1

                                If lstGrpSelFlds.GetItemChecked(i) Then
                                    If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(i) Then
                                        MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        GoTo EndRun
                                    End If
                                End If

                            Next

                            AddGroupByFieldsPost(lstGrpSelFlds)

                            If gReGroupBy = Nothing Then
                                gReGroupCmd = Nothing 'Create gReGroupCmd VARIABLE(GROUP BY)
                                gReComma = Nothing
                            Else
                                gReGroupCmd = "Group By" 'Create gReGroupCmd VARIABLE(GROUP BY)
                                gReComma = ","
                            End If

                            EmptyAuditLogVariables()

                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgRechkFunc = "CompareColumns"
                            ALgReActualFuncName = "CompareColumns"

                            Try
                                gRESelFld_ToDis = New ArrayList
                                For l = 0 To Lst_SelInputFld.Items.Count - 1

                                    If Lst_SelInputFld.GetItemChecked(l) Then
                                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(l).ToString)
                                    End If

                                Next
                            Catch ex As Exception
                            End Try

                            System.Windows.Forms.Application.DoEvents()

                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                            GFName = "CompareColumns"

                            Me.Close()

                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                Chk_IndexSheet.Checked = False
                                temp_GFunName = "CompareColumns"
                                AddTo_TemplateLog(1)
                            Else

                                Dim objFormResult As New FrmNavigate
                                STartProgressBar()

                                With objFormResult

                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            ' For Avl_In_Unique the same pair of load methods is
                                            ' used; which one runs depends only on whether cDs has
                                            ' rows after this option's call.
                                            Call Load_to_Excel_Sheet1()
                                        Else
                                            Call Load_to_Excel_Sheet()
                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        GoTo SkipTable
                                    End If
                                    EndProgressBar()
                                End With

                            End If
                        End If

                        ' Third in order. If an earlier option jumped to SkipTable or EndRun, this
                        ' block is not reached for this worksheet.
                        If Chk_Avl_In_Primary.Checked = True Then
                            gReIncrVal = "Only_In_Primary" 'Select checkbox - "Available in Primary only"

                            For i = 0 To lstGrpSelFlds.Items.Count - 1

                                If lstGrpSelFlds.GetItemChecked(i) Then
                                    If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(i) Then
                                        MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        GoTo EndRun
                                    End If
                                End If
                            Next

                            AddGroupByFieldsPost(lstGrpSelFlds)

                            If gReGroupBy = Nothing Then
                                gReGroupCmd = Nothing 'Create gReGroupCmd VARIABLE(GROUP BY)
                                gReComma = Nothing
                            Else
                                gReGroupCmd = "Group By" 'Create gReGroupCmd VARIABLE(GROUP BY)
                                gReComma = ","
                            End If

                            EmptyAuditLogVariables()

                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgRechkFunc = "CompareColumns"
                            ALgReActualFuncName = "CompareColumns"

                            'Subroutine to display selected fields on results page of frmNavigatwe
                            Try
                                gRESelFld_ToDis = New ArrayList

                                For l = 0 To Lst_SelInputFld.Items.Count - 1

                                    If Lst_SelInputFld.GetItemChecked(l) Then
                                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(l).ToString)
                                    End If

                                Next
                            Catch ex As Exception
                            End Try

                            System.Windows.Forms.Application.DoEvents()

                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                            GFName = "CompareColumns"

                            Me.Close()

                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                Chk_IndexSheet.Checked = False
                                temp_GFunName = "CompareColumns"
                                AddTo_TemplateLog(1)
                            Else


                                Dim objFormResult As New FrmNavigate
                                STartProgressBar()

                                With objFormResult

                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            Call Load_to_Excel_Sheet1()
                                        Else
                                            Call Load_to_Excel_Sheet()
                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        GoTo SkipTable
                                    End If
                                    EndProgressBar()
                                End With
                            End If

                        End If

                        ' Fourth in order, for Only_In_Secondary.
                        If Chk_Avl_In_Secondary.Checked = True Then

                            gReIncrVal = "Only_In_Secondary" 'Select checkbox - "Available in Secondary only"

                            For i = 0 To lstGrpSelFlds.Items.Count - 1

                                If lstGrpSelFlds.GetItemChecked(i) Then
                                    If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(i) Then
                                        MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        GoTo EndRun
                                    End If
                                End If
                            Next

                            AddGroupByFieldsPost(lstGrpSelFlds)

                            If gReGroupBy = Nothing Then
                                gReGroupCmd = Nothing 'Create gReGroupCmd VARIABLE(GROUP BY)
                                gReComma = Nothing
                            Else
                                gReGroupCmd = "Group By" 'Create gReGroupCmd VARIABLE(GROUP BY)
                                gReComma = ","
                            End If

                            EmptyAuditLogVariables()

                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgRechkFunc = "CompareColumns"
                            ALgReActualFuncName = "CompareColumns"

                            'Subroutine to display selected fields on results page of frmNavigatwe
                            Try
                                gRESelFld_ToDis = New ArrayList

                                For l = 0 To Lst_SelInputFld.Items.Count - 1

                                    If Lst_SelInputFld.GetItemChecked(l) Then
                                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(l).ToString)
                                    End If

                                Next
                            Catch ex As Exception
                            End Try

                            System.Windows.Forms.Application.DoEvents()

                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                            GFName = "CompareColumns"

                            Me.Close()


                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                Chk_IndexSheet.Checked = False
                                temp_GFunName = "CompareColumns"
                                AddTo_TemplateLog(1)
                            Else

                                Dim objFormResult As New FrmNavigate
                                STartProgressBar()

                                With objFormResult

                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            Call Load_to_Excel_Sheet1()
                                        Else
                                            Call Load_to_Excel_Sheet()
                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        GoTo SkipTable
                                    End If
                                    EndProgressBar()
                                End With
                            End If
                        End If

                        ' Last in order; gReIncrVal keeps Consolidate after this block, and this
                        ' option's audit values are the ones left when the shared save step runs.
                        If Chk_Consolidate.Checked = True Then
                            gReIncrVal = "Consolidate" 'Select checkbox - "Consolidate"

                            For i = 0 To lstGrpSelFlds.Items.Count - 1

                                If lstGrpSelFlds.GetItemChecked(i) Then
                                    If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(i) Then
                                        MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                        GoTo EndRun
                                    End If
                                End If

                            Next

                            AddGroupByFieldsPost(lstGrpSelFlds)

                            If gReGroupBy = Nothing Then
                                gReGroupCmd = Nothing 'Create gReGroupCmd VARIABLE(GROUP BY)
                                gReComma = Nothing
                            Else
                                gReGroupCmd = "Group By" 'Create gReGroupCmd VARIABLE(GROUP BY)
                                gReComma = ","
                            End If

                            EmptyAuditLogVariables()

                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReActualcond = gReActualcond
                            ALgRechkFunc = "CompareColumns"
                            ALgReActualFuncName = "CompareColumns"

                            'Subroutine to display selected fields on results page of frmNavigatwe
                            Try
                                gRESelFld_ToDis = New ArrayList

                                For l = 0 To Lst_SelInputFld.Items.Count - 1

                                    If Lst_SelInputFld.GetItemChecked(l) Then
                                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(l).ToString)
                                    End If

                                Next
                            Catch ex As Exception
                            End Try

                            System.Windows.Forms.Application.DoEvents()

                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                            GFName = "CompareColumns"

                            Me.Close()

                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                Chk_IndexSheet.Checked = False
                                temp_GFunName = "CompareColumns"
                                AddTo_TemplateLog(1)
                            Else

                                Dim objFormResult As New FrmNavigate
                                STartProgressBar()

                                With objFormResult

                                    If FrmResultsEarlyBinding() Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            Call Load_to_Excel_Sheet1()
                                        Else
                                            Call Load_to_Excel_Sheet()
                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        GoTo SkipTable
                                    End If
                                    EndProgressBar()
                                End With
                            End If
                        End If

                    End If

                    '****************************For Saving Workbook******************************************
                    Try
                        'AddOn code to save the workbook in existing location directory

                        If Rb_NewWorkbook.Checked = True Then
                            ' This shared step runs after whichever branch ran, when a new
                            ' workbook was chosen. It uses the same folder and file name as the
                            ' single-option export but copies the sheets named in AryBenfordFld
                            ' instead of AryClassifyFld.
                            Dim savVar As String = Txt_ExistingLocation.Text & "\"
                            NewFileName = Txt_TempName.Text & ".xlsx"

                            Dim CVal As Integer = 0
                            ' Counts from one to six are handled, each copying that many sheets in
                            ' list order into one new workbook; a count of zero or above six
                            ' copies nothing. With AryBenfordFld holding Data and Summary, both
                            ' sheets go together into the new file.
                            CVal = AryBenfordFld.Count
                            Select Case CVal
                                Case 1
                                    ' Selecting the group lets one Copy take all listed sheets at
                                    ' once, so they land together in a single new workbook.
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryBenfordFld(0))}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryBenfordFld(0))}).Copy()
                                Case 2
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryBenfordFld(0)), CStr(AryBenfordFld(1))}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryBenfordFld(0)), CStr(AryBenfordFld(1))}).Copy()
                                ' Cases 3 to 6 repeat the pattern, adding one name to the array
                                ' each time; the first name is always the one activated.
                                Case 3
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryBenfordFld(0)), CStr(AryBenfordFld(1)), CStr(AryBenfordFld(2))}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryBenfordFld(0)), CStr(AryBenfordFld(1)), CStr(AryBenfordFld(2))}).Copy()
                                Case 4
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryBenfordFld(0)), CStr(AryBenfordFld(1)), CStr(AryBenfordFld(2)), CStr(AryBenfordFld(3))}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryBenfordFld(0)), CStr(AryBenfordFld(1)), CStr(AryBenfordFld(2)), CStr(AryBenfordFld(3))}).Copy()
                                Case 5
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryBenfordFld(0)), CStr(AryBenfordFld(1)), CStr(AryBenfordFld(2)), CStr(AryBenfordFld(3)), CStr(AryBenfordFld(4))}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryBenfordFld(0)), CStr(AryBenfordFld(1)), CStr(AryBenfordFld(2)), CStr(AryBenfordFld(3)), CStr(AryBenfordFld(4))}).Copy()
                                Case 6
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryBenfordFld(0)), CStr(AryBenfordFld(1)), CStr(AryBenfordFld(2)), CStr(AryBenfordFld(3)), CStr(AryBenfordFld(4)), CStr(AryBenfordFld(5))}).Select()
                                    Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CStr(AryBenfordFld(0)), CStr(AryBenfordFld(1)), CStr(AryBenfordFld(2)), CStr(AryBenfordFld(3)), CStr(AryBenfordFld(4)), CStr(AryBenfordFld(5))}).Copy()
                            End Select

                            ' The folder change is repeated here; the saved path is still passed
                            ' in full.
                            ChDir(savVar)
                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(filename:=savVar & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook,
                                                    CreateBackup:=False)
                        End If
                    Catch ex As Exception
                        ' After a single-option pass the saved copy is active and lacks the source
                        ' sheet, so this block fails with nothing to delete; that stays silent.
                        If AryBenfordFldDel.Count > 0 Then
                            ' With delete names pending, the failure is reported, the starting
                            ' workbook is activated again and the pass jumps to SkipTable,
                            ' skipping the delete step and the index sheet for this worksheet.
                            EndProgressBar()
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Workbooks(wb).Activate()
                            GoTo SkipTable
                        End If
                    End Try

                    Try
                        If Rb_NewWorkbook.Checked = True Then

                            ' wb is activated first because Application.Sheets resolves names in
                            ' the active workbook.
                            Globals.ThisAddIn.Application.Workbooks(wb).Activate()
                            ' Deletes the names in AryBenfordFldDel from the starting workbook.
                            ' Alerts stay off, so a later pass's save over the same file asks
                            ' nothing.
                            For xx = 0 To AryBenfordFldDel.Count - 1

                                Dim sheetname As String = Nothing
                                sheetname = AryBenfordFldDel(xx).ToString

                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                Globals.ThisAddIn.Application.Sheets(sheetname).Delete()

                            Next

                            ' The saved file is then made active by name, so the save at SkipTable
                            ' writes it; if that lookup fails, the error is dropped and the
                            ' starting workbook stays active.
                            Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                        End If

                    Catch ex As Exception
                    End Try


                    ' The index sheet step runs only while Chk_IndexSheet is checked: the template
                    ' path clears it, and any jump to SkipTable passes over it.
                    If Chk_IndexSheet.Checked = True Then

                        CompCol_IndexSheets()

                    End If

                Catch ex As Exception
                End Try
' Every worksheet pass ends here, whether it finished, skipped an absent sheet or left early: the
' bar is ended and whichever workbook is active is saved, without prompts while alerts are off.
SkipTable:
                EndProgressBar()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' After the last worksheet name, whichever workbook is active is saved once more; this
            ' need not be the workbook activated at the top of this pass.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Next

        ' Closing here covers runs in which every worksheet name was skipped and no branch closed
        ' the form. Alerts and screen updating are restored here on the normal end of the method
        ' and after a refused group-by field, which leaves the form open.
        Me.Close()
EndRun:
        ' EndProgressBar may already have run at SkipTable; calling it here also covers a refusal,
        ' which jumps from inside a pass straight past SkipTable.
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub
End Class

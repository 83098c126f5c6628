' Handles the OK click of a form that compares a primary field and a secondary field of a
' worksheet, then routes the results to a grid dialog, to worksheets or to a newly saved workbook.
' Data passes through module-level globals rather than parameters: the handler writes gReFirstFld,
' gReSecFld, tabname, ClassifyDiff, gReIncrVal and the group-by strings, calls
' FrmResultsEarlyBinding, and then reads the result rows from cDs. With exactly one result option
' checked, one matching branch runs and can end the handler early; with several checked, each
' checked option runs in turn and writes to sheets. A shared final step copies the sheets named in
' AryBenfordFld into a new workbook, deletes the sheets named in AryBenfordFldDel from the source
' workbook and can build an index sheet. Option Compare Text makes every string "=" here
' case-insensitive, so "true" matches "True" and field names match whatever their case.
Option Compare Text
Imports Microsoft.Office.Core
Imports System.Text.RegularExpressions
Imports System.IO.File
Imports System.Data.SqlClient
Imports System.Math
Imports SolroTix.ExtensionMethods
Partial Public Class Frm_CompareColumns
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes all its inputs from this form's controls and writes its settings to shared globals. It
    ''' returns nothing, so its effect shows only through those globals, the sheets and files it
    ''' writes and the dialogs it opens.
    ''' </summary>
    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ' Under Option Compare Text, "true" or "TRUE" also matches here. When this flag is set,
        ' the whole run is handed to eLambda_CompareColumns_Function, and none of the checks or
        ' Excel settings below are applied.
        If eLambda_Status = "True" Then
            eLambda_CompareColumns_Function()
            Exit Sub
        End If

        ' Alerts and screen updating are switched off before any sheet work, so that Excel neither
        ' prompts nor redraws while results are built.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' When no worksheet is picked, SelectedItem is Nothing, and Visual Basic treats Nothing as
        ' equal to "" in this comparison, so that case is caught here too.
        If Cbo_SelectWorksheet.SelectedItem = "" Then
            MessageBox.Show("Please select worksheet to perform this funtion", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The combo's first entry is placeholder text, and leaving it selected counts as making no
        ' choice. The secondary-field check that follows applies the same rule with its own
        ' placeholder.
        If Cbo_PrimaryFld.SelectedItem = "-Please select primary field-" Then
            MessageBox.Show("Please select primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Cbo_SecondaryFld.SelectedItem = "-Please select secondary field-" Then
            MessageBox.Show("Please select secondary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' If all five result options are unchecked, there is nothing to run. The Else part applies
        ' only when at least one option is checked, and even then the location and name are
        ' required only for new-workbook output.
        If Chk_Avl_In_Both.Checked = False And Chk_Unique_In_Both.Checked = False And Chk_Avl_In_Primary.Checked = False And Chk_Avl_In_Secondary.Checked = False And Chk_Consolidate.Checked = False Then
            MessageBox.Show("Please select atleast one result option to perfotm this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            If Rb_NewWorkbook.Checked Then
                ' Both the folder and the file name must be filled in, because later they are
                ' joined as folder, backslash, name and ".xlsx".
                If Txt_ExistingLocation.Text = "" Then
                    MessageBox.Show("Please enter/select saving location", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub

                End If
                If Txt_TempName.Text = "" Then
                    MessageBox.Show("Please enter workbook name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        End If

        Try
            ' Once the checks above pass, editing a saved template removes its selected row and
            ' marks it modified. Any failure here is swallowed so the run still goes ahead.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception

        End Try

        Dim CurrWorkbook As String
        CurrWorkbook = Nothing
        ' The name of the workbook active at this point is kept so it can be reactivated later.
        ' Copy creates and activates a new workbook, but the sheet deletions must still happen in
        ' this original one.
        CurrWorkbook = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ActiveSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
        ' The active sheet's name is appended to AryBenfordFld, the list of sheet names that the
        ' save step near the end copies into the new workbook when that output is chosen.
        AryBenfordFld.Add(ActiveSheet)
        ' The progress bar started here is ended by EndProgressBar on every later path, including
        ' the outer Finally.
        STartProgressBar()


        Try
            Dim ClassifyDifference As String = Nothing
            Try
                Dim TempAry() As String
                ' Each item reads "First--->Second" and is split at the arrow, so a field name
                ' that holds a comma stays whole. For "Amount--->Paid" at index 0 this adds
                ' "IIF(IsNull([Amount]),0,[Amount]) - IIF(IsNull([Paid]),0,[Paid]) As
                ' Difference1,", so an empty cell counts as zero and columns are numbered from 1.
                For i As Integer = 0 To lstDifferenceFlds.Items.Count - 1 Step 1
                    Dim Val As String = lstDifferenceFlds.Items(i).ToString
                    TempAry = Val.Split(New String() {"--->"}, StringSplitOptions.None)
                    Dim Fst_Fld As String = "[" & TempAry(0).ToString & "]"
                    ' An item without the arrow splits into a single part, so TempAry(1) throws.
                    ' The loop stops at that point and keeps the expressions built so far, still
                    ' ending in a comma.
                    Dim Sec_Fld As String = "[" & TempAry(1).ToString & "]"
                    ClassifyDifference = ClassifyDifference & "IIF(IsNull(" & Fst_Fld & "),0," & Fst_Fld & ") - IIF(IsNull(" & Sec_Fld & "),0," & Sec_Fld & ") As Difference" & i + 1 & ","
                Next
                ' With an empty lstDifferenceFlds, ClassifyDifference is still Nothing, so calling
                ' TrimEnd on it throws; the empty Catch absorbs this and ClassifyDiff ends up
                ' Nothing. Otherwise TrimEnd removes only the final trailing comma.
                ClassifyDifference = ClassifyDifference.TrimEnd(",")
            Catch ex As Exception
            End Try
            ' ClassifyDiff is set once, before any result option runs, so every option in this
            ' handler works with the same list of difference columns.
            ClassifyDiff = ClassifyDifference

        Catch ex As Exception
        End Try


        Try
            ' Field names are stored in brackets, so a field called Amount becomes "[Amount]". For
            ' a worksheet named Sheet1, tabname becomes "[Sheet1$]".
            gReFirstFld = "[" & Cbo_PrimaryFld.SelectedItem & "]"
            gReSecFld = "[" & Cbo_SecondaryFld.SelectedItem & "]"
            tabname = "[" & Cbo_SelectWorksheet.SelectedItem & "$]"


            '>>>>>>>>>>>>Avl_In_Both Start>>>>>>>>>>>>>>>>
            If Chk_Avl_In_Both.Checked = True And Chk_Unique_In_Both.Checked = False And Chk_Avl_In_Primary.Checked = False And Chk_Avl_In_Secondary.Checked = False And Chk_Consolidate.Checked = False Then
                ' gReIncrVal names the comparison to produce. This branch uses "Avl_In_Both", and
                ' the later ones use "Avl_In_Unique", "Only_In_Primary", "Only_In_Secondary" and
                ' "Consolidate".
                gReIncrVal = "Avl_In_Both"

                ' Grouping by the primary field itself is refused: if that field is among the
                ' checked group-by items, the handler stops with a message. Only checked items are
                ' compared, and only against the primary field.
                For t = 0 To lstGrpSelFlds.Items.Count - 1 Step 1
                    If lstGrpSelFlds.GetItemChecked(t) = True Then
                        If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(t) Then
                            MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next


                '>>>>>>>>>>>>>>>Adding Group By Field start>>>>>>>>>>>>>>>>>>>
                AddGroupByFieldsPost(lstGrpSelFlds)
                ' gReGroupBy is read after AddGroupByFieldsPost has been given the group-by list.
                ' When it is Nothing, gReGroupCmd and gReComma are both cleared; otherwise they
                ' become "Group By" and ",", so the two always change together.
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing

                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If
                '>>>>>>>>>>>>>Adding Group By Field End>>>>>>>>>>>>>>


                '>>>>>>>>>>>>Processes to add to audit log>>>>>>>>>>>>>>>>>
                EmptyAuditLogVariables()
                ' The audit-log copies are taken after EmptyAuditLogVariables has run, so any ALg
                ' value not assigned here stays as that call left it. This handler never sets
                ' gRePeriodType, gReRngFrom, gReRngTo, gReCondtoDisp or gReActualcond, so they
                ' carry whatever values they already held.
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgRePeriodType = gRePeriodType
                ALgReIncrVal = gReIncrVal
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ' Both the check name and the actual function name are logged as "CompareColumns".
                ALgRechkFunc = "CompareColumns"
                ALgReActualFuncName = "CompareColumns"

                Try
                    ' A fresh list is built on each run, holding the checked input fields in the
                    ' order they appear; for example, ticking only Amount and Date gives those
                    ' two. Any error while reading the list is ignored, leaving the list partly
                    ' filled.
                    gRESelFld_ToDis = New ArrayList
                    For s As Integer = 0 To Lst_SelInputFld.Items.Count - 1 Step 1
                        If Lst_SelInputFld.GetItemChecked(s) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(s).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try

                ' DoEvents lets pending window messages run, such as repainting after the message
                ' boxes above, before the cursor is reset and the form closes.
                Application.DoEvents()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                ' GFName is set to "CompareColumns" before this form closes.
                GFName = "CompareColumns"
                ' Closing the form does not stop this handler. The code below keeps reading this
                ' form's check boxes, radio buttons and text boxes.
                Me.Close()

                ' When eCTemp is "Yes", the run is only added to the template log with argument 1,
                ' and no results are fetched. The index-sheet box is also unticked, so the index
                ' step at the end is skipped for template runs.
                If eCTemp = "Yes" Then
                    gReReRunStatus = False
                    Chk_IndexSheet.Checked = False
                    temp_GFunName = "CompareColumns"
                    AddTo_TemplateLog(1)
                Else
                    ' A results form is created for each run. The With block lets the dotted calls
                    ' below reach its methods and grid.
                    Dim Frc1 As New FrmNavigate
                    ' The progress bar is restarted here because the result query runs next.
                    STartProgressBar()
                    With Frc1
                        ' FrmResultsEarlyBinding reports success as a Boolean. On True, the rows
                        ' are read from cDs.Tables(0); on False, the text in WINCER_Err_Msg is
                        ' shown and the handler returns.
                        If FrmResultsEarlyBinding() Then
                            ' A result with zero rows ends the run with a message. Exit Sub inside
                            ' the Try still passes through the outer Finally.
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                ' Output to an Excel sheet takes a separate path that ends the
                                ' handler itself. From here, the grid dialog, the audit-log entry
                                ' and the shared save step after the options are never reached.
                                If Rb_ExcelSheet.Checked = True Then

                                    ' Both lists are emptied so that the copy and delete steps
                                    ' below see only sheet names added after this point.
                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    .LoadClassify()
                                    .ExportToExcel()
                                    '>>>>>>>>>>>>>Add New Workbook>>>>>>>
                                    Try
                                        If Rb_NewWorkbook.Checked = True Then
                                            ' For a location of "D:\Audit" and a name of "Recon",
                                            ' the file is saved as "D:\Audit\Recon.xlsx". The
                                            ' extension is added here regardless of input, so a
                                            ' name typed with ".xlsx" ends up with it twice.
                                            Dim NewFilePath As String = Txt_ExistingLocation.Text & "\"
                                            NewFileName = Txt_TempName.Text & ".xlsx"
                                            Dim i As Integer = 0
                                            i = AryClassifyFld.Count

                                            ' Selecting a set of sheets and calling Copy with no
                                            ' arguments puts copies of them into a new workbook
                                            ' that becomes active, and SaveAs then writes that
                                            ' workbook. Only one or two names are handled; any
                                            ' other count copies nothing, and SaveAs then applies
                                            ' to whichever workbook is active.
                                            Select Case i
                                                Case 1
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                    ' Activating the first named sheet makes it the
                                                    ' active sheet within the selected group before the
                                                    ' copy.
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                Case 2
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                            End Select
                                            ' ChDir changes the process's current folder to the
                                            ' target folder before SaveAs, which receives the full
                                            ' path anyway.
                                            ChDir(NewFilePath)
                                            ' xlOpenXMLWorkbook is the macro-free .xlsx format,
                                            ' matching the extension added above. CreateBackup is
                                            ' False, so no backup file is kept.
                                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filename:=NewFilePath & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                                        End If


                                    Catch ex As Exception
                                        ' A failure while creating or saving the new workbook is
                                        ' shown to the user and jumps to SkipDelete, so no sheets
                                        ' are deleted from the source workbook. The outer Finally
                                        ' still runs on the way out.
                                        EndProgressBar()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GoTo SkipDelete
                                    End Try
                                    Try
                                        If Rb_NewWorkbook.Checked = True Then
                                            ' The source workbook is reactivated by the name
                                            ' stored at the start. This is needed because Sheets
                                            ' below refers to the active workbook, and the copy
                                            ' left the new workbook active.
                                            Globals.ThisAddIn.Application.Workbooks.Item(CurrWorkbook).Activate()
                                            ' Each sheet named in AryClassifyDel is deleted from
                                            ' the source workbook, and with alerts off Excel does
                                            ' not ask for confirmation. If any deletion fails, the
                                            ' remaining ones are skipped and the error is ignored.
                                            For k = 0 To AryClassifyDel.Count - 1 Step 1

                                                Dim sheetName As String = Nothing
                                                sheetName = AryClassifyDel(k).ToString
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(sheetName).Delete()
                                            Next
                                            ' The new workbook is brought to the front again by
                                            ' its file name, for example "Recon.xlsx".
                                            Globals.ThisAddIn.Application.Workbooks.Item(NewFileName).Activate()
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    ' This path restores alerts and screen updating itself before
                                    ' returning, and the outer Finally then repeats the restore.
                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End If

                            End If
                        Else


                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If

                        ' Only the grid path records the row count in the audit log, and it takes
                        ' that count from cDs before the dialog opens.
                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        EndProgressBar()
                        ' Double buffering is turned on for the results grid before the dialog is
                        ' shown modally. The handler waits at ShowDialog until the dialog is
                        ' closed, then disposes the form.
                        .DataGridView1.DoubleBuffered(True)
                        .ShowDialog()
                        ' After disposal, control leaves the branch and continues to the shared
                        ' save step below, which works from AryBenfordFld rather than
                        ' AryClassifyFld.
                        .Dispose()
                    End With
                End If

            ElseIf Chk_Avl_In_Both.Checked = False And Chk_Unique_In_Both.Checked = True And Chk_Avl_In_Primary.Checked = False And Chk_Avl_In_Secondary.Checked = False And Chk_Consolidate.Checked = False Then
                ' This branch follows the same flow as the first one, with gReIncrVal set to
                ' "Avl_In_Unique" for the case where Chk_Unique_In_Both is the only option
                ' checked.
                gReIncrVal = "Avl_In_Unique"

                For t = 0 To lstGrpSelFlds.Items.Count - 1 Step 1
                    If lstGrpSelFlds.GetItemChecked(t) = True Then
                        ' The comparison is a text compare under Option Compare Text, so a checked
                        ' group-by item "amount" also blocks a primary field named "Amount".
                        If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(t) Then
                            MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next


                '>>>>>>>>>>>>>>>Adding Group By Field start>>>>>>>>>>>>>>>>>>>
                AddGroupByFieldsPost(lstGrpSelFlds)
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing

                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If
                '>>>>>>>>>>>>>Adding Group By Field End>>>>>>>>>>>>>>


                '>>>>>>>>>>>>Processes to add to audit log>>>>>>>>>>>>>>>>>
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
                    For s As Integer = 0 To Lst_SelInputFld.Items.Count - 1 Step 1
                        If Lst_SelInputFld.GetItemChecked(s) = True Then
                            ' Only ticked entries are copied, so a list with nothing ticked leaves
                            ' gRESelFld_ToDis empty rather than Nothing.
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(s).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Application.DoEvents()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                GFName = "CompareColumns"
                ' By this point gReIncrVal, the field globals and the group-by strings already
                ' hold this option's settings, and they stay set when FrmResultsEarlyBinding is
                ' called below.
                Me.Close()

                If eCTemp = "Yes" Then
                    gReReRunStatus = False
                    Chk_IndexSheet.Checked = False
                    temp_GFunName = "CompareColumns"
                    AddTo_TemplateLog(1)
                Else
                    Dim Frc1 As New FrmNavigate
                    STartProgressBar()
                    With Frc1
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                If Rb_ExcelSheet.Checked = True Then

                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    ' LoadClassify runs before ExportToExcel on the results form,
                                    ' in the same order in all five single-option branches.
                                    .LoadClassify()
                                    .ExportToExcel()
                                    '>>>>>>>>>>>>>Add New Workbook>>>>>>>
                                    Try
                                        If Rb_NewWorkbook.Checked = True Then
                                            Dim NewFilePath As String = Txt_ExistingLocation.Text & "\"
                                            NewFileName = Txt_TempName.Text & ".xlsx"
                                            Dim i As Integer = 0
                                            ' i holds the number of sheet names gathered by the
                                            ' export. For example, two names cause both sheets to
                                            ' be selected and copied together, so they end up in
                                            ' one new workbook.
                                            i = AryClassifyFld.Count

                                            Select Case i
                                                Case 1
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                Case 2
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                            End Select
                                            ChDir(NewFilePath)
                                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filename:=NewFilePath & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                                        End If


                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        ' Jumping to SkipDelete here also skips the index-sheet
                                        ' step at the end of the handler.
                                        GoTo SkipDelete
                                    End Try
                                    Try
                                        If Rb_NewWorkbook.Checked = True Then
                                            Globals.ThisAddIn.Application.Workbooks.Item(CurrWorkbook).Activate()
                                            For k = 0 To AryClassifyDel.Count - 1 Step 1

                                                Dim sheetName As String = Nothing
                                                sheetName = AryClassifyDel(k).ToString
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(sheetName).Delete()
                                            Next
                                            Globals.ThisAddIn.Application.Workbooks.Item(NewFileName).Activate()
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End If

                            End If
                        Else


                            ' WINCER_Err_Msg holds the text shown when the query step fails; this
                            ' handler only displays it.
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If

                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        EndProgressBar()
                        .DataGridView1.DoubleBuffered(True)
                        .ShowDialog()
                        .Dispose()

                    End With
                End If

            ElseIf Chk_Avl_In_Both.Checked = False And Chk_Unique_In_Both.Checked = False And Chk_Avl_In_Primary.Checked = True And Chk_Avl_In_Secondary.Checked = False And Chk_Consolidate.Checked = False Then
                ' This branch handles Chk_Avl_In_Primary as the only option checked and tags it
                ' "Only_In_Primary". Apart from the tag, it follows the same steps as the first
                ' branch.
                gReIncrVal = "Only_In_Primary"

                For t = 0 To lstGrpSelFlds.Items.Count - 1 Step 1
                    If lstGrpSelFlds.GetItemChecked(t) = True Then
                        If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(t) Then
                            MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next


                '>>>>>>>>>>>>>>>Adding Group By Field start>>>>>>>>>>>>>>>>>>>
                AddGroupByFieldsPost(lstGrpSelFlds)
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing

                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If
                '>>>>>>>>>>>>>Adding Group By Field End>>>>>>>>>>>>>>


                '>>>>>>>>>>>>Processes to add to audit log>>>>>>>>>>>>>>>>>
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
                    For s As Integer = 0 To Lst_SelInputFld.Items.Count - 1 Step 1
                        If Lst_SelInputFld.GetItemChecked(s) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(s).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Application.DoEvents()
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
                    Dim Frc1 As New FrmNavigate
                    STartProgressBar()
                    With Frc1
                        ' This unqualified call is not part of the With block. Only calls that
                        ' start with a dot go to Frc1.
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                If Rb_ExcelSheet.Checked = True Then

                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    .LoadClassify()
                                    .ExportToExcel()
                                    '>>>>>>>>>>>>>Add New Workbook>>>>>>>
                                    Try
                                        If Rb_NewWorkbook.Checked = True Then
                                            Dim NewFilePath As String = Txt_ExistingLocation.Text & "\"
                                            NewFileName = Txt_TempName.Text & ".xlsx"
                                            Dim i As Integer = 0
                                            i = AryClassifyFld.Count

                                            Select Case i
                                                Case 1
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                Case 2
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                            End Select
                                            ChDir(NewFilePath)
                                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filename:=NewFilePath & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                                        End If


                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GoTo SkipDelete
                                    End Try
                                    Try
                                        If Rb_NewWorkbook.Checked = True Then
                                            ' Deletion happens only after a successful save,
                                            ' because a failed save jumps past this block.
                                            Globals.ThisAddIn.Application.Workbooks.Item(CurrWorkbook).Activate()
                                            For k = 0 To AryClassifyDel.Count - 1 Step 1

                                                Dim sheetName As String = Nothing
                                                sheetName = AryClassifyDel(k).ToString
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(sheetName).Delete()
                                            Next
                                            Globals.ThisAddIn.Application.Workbooks.Item(NewFileName).Activate()
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    ' Exit Sub here still runs the outer Finally, so
                                    ' EndProgressBar is called once more there.
                                    Exit Sub
                                End If

                            End If
                        Else


                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If

                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        EndProgressBar()
                        .DataGridView1.DoubleBuffered(True)
                        .ShowDialog()
                        .Dispose()

                    End With
                End If


            ElseIf Chk_Avl_In_Both.Checked = False And Chk_Unique_In_Both.Checked = False And Chk_Avl_In_Primary.Checked = False And Chk_Avl_In_Secondary.Checked = True And Chk_Consolidate.Checked = False Then

                ' This branch handles Chk_Avl_In_Secondary as the only option checked and tags it
                ' "Only_In_Secondary".
                gReIncrVal = "Only_In_Secondary"

                For t = 0 To lstGrpSelFlds.Items.Count - 1 Step 1
                    If lstGrpSelFlds.GetItemChecked(t) = True Then
                        If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(t) Then
                            MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next


                '>>>>>>>>>>>>>>>Adding Group By Field start>>>>>>>>>>>>>>>>>>>
                AddGroupByFieldsPost(lstGrpSelFlds)
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing

                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If
                '>>>>>>>>>>>>>Adding Group By Field End>>>>>>>>>>>>>>


                '>>>>>>>>>>>>Processes to add to audit log>>>>>>>>>>>>>>>>>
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
                    For s As Integer = 0 To Lst_SelInputFld.Items.Count - 1 Step 1
                        If Lst_SelInputFld.GetItemChecked(s) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(s).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Application.DoEvents()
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
                    Dim Frc1 As New FrmNavigate
                    STartProgressBar()
                    With Frc1
                        If FrmResultsEarlyBinding() Then
                            ' A result with zero rows ends the handler at once here. In the
                            ' multi-option path below, the same case instead calls
                            ' Load_to_Excel_Sheet1 and carries on.
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                If Rb_ExcelSheet.Checked = True Then

                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    .LoadClassify()
                                    .ExportToExcel()
                                    '>>>>>>>>>>>>>Add New Workbook>>>>>>>
                                    Try
                                        If Rb_NewWorkbook.Checked = True Then
                                            Dim NewFilePath As String = Txt_ExistingLocation.Text & "\"
                                            NewFileName = Txt_TempName.Text & ".xlsx"
                                            Dim i As Integer = 0
                                            i = AryClassifyFld.Count

                                            Select Case i
                                                Case 1
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                Case 2
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                            End Select
                                            ChDir(NewFilePath)
                                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filename:=NewFilePath & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                                        End If


                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GoTo SkipDelete
                                    End Try
                                    Try
                                        If Rb_NewWorkbook.Checked = True Then
                                            Globals.ThisAddIn.Application.Workbooks.Item(CurrWorkbook).Activate()
                                            For k = 0 To AryClassifyDel.Count - 1 Step 1

                                                Dim sheetName As String = Nothing
                                                sheetName = AryClassifyDel(k).ToString
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(sheetName).Delete()
                                            Next
                                            Globals.ThisAddIn.Application.Workbooks.Item(NewFileName).Activate()
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End If

                            End If
                        Else


                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If

                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        EndProgressBar()
                        .DataGridView1.DoubleBuffered(True)
                        .ShowDialog()
                        .Dispose()

                    End With
                End If
            ElseIf Chk_Avl_In_Both.Checked = False And Chk_Unique_In_Both.Checked = False And Chk_Avl_In_Primary.Checked = False And Chk_Avl_In_Secondary.Checked = False And Chk_Consolidate.Checked = True Then

                ' This branch handles Chk_Consolidate as the only option checked and tags it
                ' "Consolidate". It is the last single-option branch before the multi-option path.
                gReIncrVal = "Consolidate"

                For t = 0 To lstGrpSelFlds.Items.Count - 1 Step 1
                    If lstGrpSelFlds.GetItemChecked(t) = True Then
                        If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(t) Then
                            MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Exit Sub
                        End If
                    End If
                Next


                '>>>>>>>>>>>>>>>Adding Group By Field start>>>>>>>>>>>>>>>>>>>
                AddGroupByFieldsPost(lstGrpSelFlds)
                If gReGroupBy = Nothing Then
                    gReGroupCmd = Nothing
                    gReComma = Nothing

                Else
                    gReGroupCmd = "Group By"
                    gReComma = ","
                End If
                '>>>>>>>>>>>>>Adding Group By Field End>>>>>>>>>>>>>>


                '>>>>>>>>>>>>Processes to add to audit log>>>>>>>>>>>>>>>>>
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
                    For s As Integer = 0 To Lst_SelInputFld.Items.Count - 1 Step 1
                        If Lst_SelInputFld.GetItemChecked(s) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(s).ToString)
                        End If
                    Next
                Catch ex As Exception
                End Try

                Application.DoEvents()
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
                    Dim Frc1 As New FrmNavigate
                    STartProgressBar()
                    With Frc1
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                If Rb_ExcelSheet.Checked = True Then

                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    .LoadClassify()
                                    .ExportToExcel()
                                    '>>>>>>>>>>>>>Add New Workbook>>>>>>>
                                    Try
                                        If Rb_NewWorkbook.Checked = True Then
                                            Dim NewFilePath As String = Txt_ExistingLocation.Text & "\"
                                            NewFileName = Txt_TempName.Text & ".xlsx"
                                            Dim i As Integer = 0
                                            i = AryClassifyFld.Count

                                            Select Case i
                                                Case 1
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                Case 2
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                            End Select
                                            ChDir(NewFilePath)
                                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filename:=NewFilePath & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                                        End If


                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GoTo SkipDelete
                                    End Try
                                    Try
                                        If Rb_NewWorkbook.Checked = True Then
                                            Globals.ThisAddIn.Application.Workbooks.Item(CurrWorkbook).Activate()
                                            For k = 0 To AryClassifyDel.Count - 1 Step 1

                                                Dim sheetName As String = Nothing
                                                sheetName = AryClassifyDel(k).ToString
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(sheetName).Delete()
                                            Next
                                            Globals.ThisAddIn.Application.Workbooks.Item(NewFileName).Activate()
                                        End If
                                    Catch ex As Exception

                                    End Try

                                    EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End If

                            End If
                        Else


                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If

                        AddToAuditLog(cDs.Tables(0).Rows.Count)
                        EndProgressBar()
                        .DataGridView1.DoubleBuffered(True)
                        .ShowDialog()
                        ' Once the dialog is disposed, control drops out of the option branches
                        ' into the shared save step.
                        .Dispose()

                    End With
                End If
            Else

                ' This is reached when two or more options are checked. Unlike the branches above,
                ' these are separate If blocks, so each checked option runs in turn in this order:
                ' both, unique, primary only, secondary only, consolidate. Each one rewrites
                ' gReIncrVal and the audit-log copies before running its own query.
                If Chk_Avl_In_Both.Checked = True Then
                    gReIncrVal = "Avl_In_Both"

                    ' The group-by check is repeated for each option. A match stops the whole
                    ' handler, by which time options earlier in the order have already written
                    ' their output.
                    For t = 0 To lstGrpSelFlds.Items.Count - 1 Step 1
                        If lstGrpSelFlds.GetItemChecked(t) = True Then
                            If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(t) Then
                                MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Exit Sub
                            End If
                        End If
                    Next


                    '>>>>>>>>>>>>>>>Adding Group By Field start>>>>>>>>>>>>>>>>>>>
                    AddGroupByFieldsPost(lstGrpSelFlds)
                    If gReGroupBy = Nothing Then
                        gReGroupCmd = Nothing
                        gReComma = Nothing

                    Else
                        gReGroupCmd = "Group By"
                        gReComma = ","
                    End If
                    '>>>>>>>>>>>>>Adding Group By Field End>>>>>>>>>>>>>>


                    '>>>>>>>>>>>>Processes to add to audit log>>>>>>>>>>>>>>>>>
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
                        For s As Integer = 0 To Lst_SelInputFld.Items.Count - 1 Step 1
                            If Lst_SelInputFld.GetItemChecked(s) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(s).ToString)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    Application.DoEvents()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                    GFName = "CompareColumns"
                    ' Me.Close is called once for each checked option here, and the handler still
                    ' reads the form's controls for the next option.
                    Me.Close()

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        Chk_IndexSheet.Checked = False
                        temp_GFunName = "CompareColumns"
                        ' In template mode, each checked option adds its own template log entry.
                        AddTo_TemplateLog(1)
                    Else
                        Dim Frc1 As New FrmNavigate
                        STartProgressBar()
                        With Frc1
                            If FrmResultsEarlyBinding() Then
                                ' With zero rows, Load_to_Excel_Sheet1 is called and the run
                                ' continues; with rows, Load_to_Excel_Sheet writes them. This path
                                ' makes no grid dialog and no audit-log entry, and it does not
                                ' consult Rb_ExcelSheet.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    Load_to_Excel_Sheet1()
                                Else

                                    Load_to_Excel_Sheet()
                                End If
                            Else
                                ' A failed query ends the handler here, so later checked options
                                ' do not run.
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If


                            ' EndProgressBar closes this option's progress bar before the next If
                            ' block starts its own.
                            EndProgressBar()
                        End With
                    End If
                End If

                ' This runs after the option above when both are checked, because it is a separate
                ' If rather than an ElseIf.
                If Chk_Unique_In_Both.Checked = True Then
                    gReIncrVal = "Avl_In_Unique"

                    For t = 0 To lstGrpSelFlds.Items.Count - 1 Step 1
                        If lstGrpSelFlds.GetItemChecked(t) = True Then
                            If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(t) Then
                                MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Exit Sub
                            End If
                        End If
                    Next


                    '>>>>>>>>>>>>>>>Adding Group By Field start>>>>>>>>>>>>>>>>>>>
                    AddGroupByFieldsPost(lstGrpSelFlds)
                    If gReGroupBy = Nothing Then
                        gReGroupCmd = Nothing
                        gReComma = Nothing

                    Else
                        gReGroupCmd = "Group By"
                        gReComma = ","
                    End If
                    '>>>>>>>>>>>>>Adding Group By Field End>>>>>>>>>>>>>>


                    '>>>>>>>>>>>>Processes to add to audit log>>>>>>>>>>>>>>>>>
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
                        For s As Integer = 0 To Lst_SelInputFld.Items.Count - 1 Step 1
                            If Lst_SelInputFld.GetItemChecked(s) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(s).ToString)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    Application.DoEvents()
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
                        Dim Frc1 As New FrmNavigate
                        STartProgressBar()
                        With Frc1
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    Load_to_Excel_Sheet1()
                                Else

                                    Load_to_Excel_Sheet()
                                End If
                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If


                            EndProgressBar()
                        End With
                    End If
                End If


                ' Third in the order. gReIncrVal switches to "Only_In_Primary" before the group-by
                ' check.
                If Chk_Avl_In_Primary.Checked = True Then
                    gReIncrVal = "Only_In_Primary"

                    For t = 0 To lstGrpSelFlds.Items.Count - 1 Step 1
                        If lstGrpSelFlds.GetItemChecked(t) = True Then
                            If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(t) Then
                                MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Exit Sub
                            End If
                        End If
                    Next


                    '>>>>>>>>>>>>>>>Adding Group By Field start>>>>>>>>>>>>>>>>>>>
                    AddGroupByFieldsPost(lstGrpSelFlds)
                    If gReGroupBy = Nothing Then
                        gReGroupCmd = Nothing
                        gReComma = Nothing

                    Else
                        gReGroupCmd = "Group By"
                        gReComma = ","
                    End If
                    '>>>>>>>>>>>>>Adding Group By Field End>>>>>>>>>>>>>>


                    '>>>>>>>>>>>>Processes to add to audit log>>>>>>>>>>>>>>>>>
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
                        For s As Integer = 0 To Lst_SelInputFld.Items.Count - 1 Step 1
                            If Lst_SelInputFld.GetItemChecked(s) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(s).ToString)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    Application.DoEvents()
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
                        Dim Frc1 As New FrmNavigate
                        STartProgressBar()
                        With Frc1
                            If FrmResultsEarlyBinding() Then
                                ' The row count is read straight after this option's own
                                ' FrmResultsEarlyBinding call, not carried over from an earlier
                                ' option.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    Load_to_Excel_Sheet1()
                                Else

                                    Load_to_Excel_Sheet()
                                End If
                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If


                            EndProgressBar()
                        End With
                    End If
                End If

                ' Fourth in the order, tagged "Only_In_Secondary". It still runs when an earlier
                ' option wrote no rows, because a zero-row result does not exit this path.
                If Chk_Avl_In_Secondary.Checked = True Then
                    gReIncrVal = "Only_In_Secondary"

                    For t = 0 To lstGrpSelFlds.Items.Count - 1 Step 1
                        If lstGrpSelFlds.GetItemChecked(t) = True Then
                            If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(t) Then
                                MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Exit Sub
                            End If
                        End If
                    Next


                    '>>>>>>>>>>>>>>>Adding Group By Field start>>>>>>>>>>>>>>>>>>>
                    AddGroupByFieldsPost(lstGrpSelFlds)
                    If gReGroupBy = Nothing Then
                        gReGroupCmd = Nothing
                        gReComma = Nothing

                    Else
                        gReGroupCmd = "Group By"
                        gReComma = ","
                    End If
                    '>>>>>>>>>>>>>Adding Group By Field End>>>>>>>>>>>>>>


                    '>>>>>>>>>>>>Processes to add to audit log>>>>>>>>>>>>>>>>>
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
                        For s As Integer = 0 To Lst_SelInputFld.Items.Count - 1 Step 1
                            If Lst_SelInputFld.GetItemChecked(s) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(s).ToString)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    Application.DoEvents()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                    GFName = "CompareColumns"
                    Me.Close()

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        ' Unticking the index box here affects the rest of the handler, including
                        ' options later in the order and the final index step.
                        Chk_IndexSheet.Checked = False
                        temp_GFunName = "CompareColumns"
                        AddTo_TemplateLog(1)
                    Else
                        Dim Frc1 As New FrmNavigate
                        STartProgressBar()
                        With Frc1
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    Load_to_Excel_Sheet1()
                                Else

                                    Load_to_Excel_Sheet()
                                End If
                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If


                            EndProgressBar()
                        End With
                    End If
                End If

                ' Last in the order. After this block, control reaches the shared save step.
                If Chk_Consolidate.Checked = True Then
                    gReIncrVal = "Consolidate"

                    For t = 0 To lstGrpSelFlds.Items.Count - 1 Step 1
                        If lstGrpSelFlds.GetItemChecked(t) = True Then
                            If Cbo_PrimaryFld.SelectedItem.ToString = lstGrpSelFlds.Items(t) Then
                                MessageBox.Show("Cannot Group By Field " & Cbo_PrimaryFld.SelectedItem & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Exit Sub
                            End If
                        End If
                    Next


                    '>>>>>>>>>>>>>>>Adding Group By Field start>>>>>>>>>>>>>>>>>>>
                    AddGroupByFieldsPost(lstGrpSelFlds)
                    If gReGroupBy = Nothing Then
                        gReGroupCmd = Nothing
                        gReComma = Nothing

                    Else
                        gReGroupCmd = "Group By"
                        gReComma = ","
                    End If
                    '>>>>>>>>>>>>>Adding Group By Field End>>>>>>>>>>>>>>


                    '>>>>>>>>>>>>Processes to add to audit log>>>>>>>>>>>>>>>>>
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
                        For s As Integer = 0 To Lst_SelInputFld.Items.Count - 1 Step 1
                            If Lst_SelInputFld.GetItemChecked(s) = True Then
                                gRESelFld_ToDis.Add(Lst_SelInputFld.Items(s).ToString)
                            End If
                        Next
                    Catch ex As Exception
                    End Try

                    Application.DoEvents()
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
                        Dim Frc1 As New FrmNavigate
                        STartProgressBar()
                        With Frc1
                            If FrmResultsEarlyBinding() Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    Load_to_Excel_Sheet1()
                                Else

                                    Load_to_Excel_Sheet()
                                End If
                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If


                            EndProgressBar()
                        End With
                    End If
                End If

            End If

            '>>>>>>>>>>>>>>Save workbook if selected Start>>>>>>>>
            Try
                ' This shared save step is reached after a grid dialog, after the multi-option
                ' path, or after template logging. It copies the sheets named in AryBenfordFld, a
                ' list that includes the sheet active at the start, into a new workbook saved as
                ' folder, name and ".xlsx".
                If Rb_NewWorkbook.Checked = True Then
                    Dim NewFilePath As String = Txt_ExistingLocation.Text & "\"
                    NewFileName = Txt_TempName.Text & ".xlsx"
                    Dim i As Integer = 0
                    i = AryBenfordFld.Count
                    ' Counts from 1 to 6 are handled; for example, three names copy those three
                    ' sheets together into one new workbook. A count of 0 or more than 6 matches
                    ' no case, so nothing is copied and SaveAs applies to the workbook that is
                    ' active at that moment.
                    Select Case i
                        Case 1
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0)}).Select()
                            Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0)}).Copy()
                        Case 2
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0), AryBenfordFld(1)}).Select()
                            Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0), AryBenfordFld(1)}).Copy()
                        Case 3
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0), AryBenfordFld(1), AryBenfordFld(2)}).Select()
                            Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0), AryBenfordFld(1), AryBenfordFld(2)}).Copy()
                        Case 4
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0), AryBenfordFld(1), AryBenfordFld(2), AryBenfordFld(3)}).Select()
                            Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0), AryBenfordFld(1), AryBenfordFld(2), AryBenfordFld(3)}).Copy()
                        Case 5
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0), AryBenfordFld(1), AryBenfordFld(2), AryBenfordFld(3), AryBenfordFld(4)}).Select()
                            Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0), AryBenfordFld(1), AryBenfordFld(2), AryBenfordFld(3), AryBenfordFld(4)}).Copy()
                        Case 6
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0), AryBenfordFld(1), AryBenfordFld(2), AryBenfordFld(3), AryBenfordFld(4), AryBenfordFld(5)}).Select()
                            Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0), AryBenfordFld(1), AryBenfordFld(2), AryBenfordFld(3), AryBenfordFld(4), AryBenfordFld(5)}).Copy()
                    End Select
                    ' The folder was given a trailing backslash above, so joining it with the file
                    ' name gives a full path for SaveAs.
                    ChDir(NewFilePath)
                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filename:=NewFilePath & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                End If


            Catch ex As Exception
                ' As in the branches, a save failure is shown to the user and jumps to SkipDelete.
                ' This leaves the source workbook's sheets in place and skips the index sheet.
                EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                GoTo SkipDelete
            End Try


            Try
                If Rb_NewWorkbook.Checked = True Then
                    ' The source workbook, remembered by name at the start, must be active before
                    ' its sheets can be deleted by name.
                    Globals.ThisAddIn.Application.Workbooks.Item(CurrWorkbook).Activate()
                    ' Sheets named in AryBenfordFldDel are deleted one by one, with alerts turned
                    ' off before each delete and back on after it. An error stops the loop and is
                    ' ignored, and in that case the new workbook is not reactivated.
                    For i = 0 To AryBenfordFldDel.Count - 1 Step 1
                        Dim sheetName As String = Nothing
                        sheetName = AryBenfordFldDel(i).ToString
                        Globals.ThisAddIn.Application.DisplayAlerts = False
                        Globals.ThisAddIn.Application.Sheets(sheetName).Delete()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                    Next
                    ' Activating by file name works because, after SaveAs, the saved workbook
                    ' takes the name it was saved under, such as "Recon.xlsx".
                    Globals.ThisAddIn.Application.Workbooks.Item(NewFileName).Activate()
                End If
            Catch ex As Exception
            End Try

            ' The index sheet is built only when its box is still ticked. Template runs untick it
            ' earlier, so they never reach CompCol_IndexSheets.
            If Chk_IndexSheet.Checked = True Then
                CompCol_IndexSheets()
            End If
        Catch ex As Exception
            ' Any error not handled further in is shown here by its message, and the Finally then
            ' restores Excel's settings.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            ' Restored here however the run ends, an early return above included.
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
' SkipDelete is the target of every save-failure jump. It sits after the outer Try, so jumping to
' it runs the Finally first and skips the sheet deletions and the index sheet.
SkipDelete:
    End Sub


End Class

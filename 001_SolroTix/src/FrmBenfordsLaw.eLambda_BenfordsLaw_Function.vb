' Runs a Benford's law digit analysis, driven by the form's settings, over every workbook named in
' eLambda_WorkbookNames and every worksheet named in eLambda_WorksheetNames, writing results into
' those workbooks and saving them. Input checks come first. The chosen fields are then copied into
' shared globals (GFName, gReFirstFld, gReSecFld, gRESelFld_ToDis), and none of these values is
' passed as an argument to the calls made later. When exactly one of the six digit boxes is
' checked, a dedicated branch runs one pass that exports through a FrmNavigate instance's
' LoadClassify and ExportToExcel; any other combination that passes the checks runs one pass per
' checked box, in a fixed order, exporting through Load_to_Excel_Sheet. Each pass sets
' gRePeriodType and the audit-log globals, activates each workbook in turn, and for each listed
' sheet present in it sets tabname before either adding a template log entry or querying and
' exporting the results.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Drawing.Drawing2D
Imports System.IO
Imports WINCER_PF

Partial Public Class FrmBenfordsLaw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing: its inputs come from the form's controls and from
    ''' shared fields such as eLambda_WorkbookNames, eLambda_WorksheetNames and eCTemp, and its
    ''' output goes into the workbooks, which it saves, and into shared globals. The validation
    ''' exits and the exit after a failed results query all return without closing the form. Only a
    ''' run that gets through every pass reaches Me.Close at the end.
    ''' </summary>
    Private Sub eLambda_BenfordsLaw_Function()
        ' Alerts are switched off so the many Save calls and other Excel actions below run without
        ' prompting. Screen updating is switched off so that activating one workbook after another
        ' does not redraw the window each time. The Finally block turns both back on, and it runs
        ' on the early Exit Sub paths as well.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' The outer Try has a Finally but no Catch. An exception that none of the inner empty
        ' Catch blocks absorbs still gets Excel's settings and the cursor restored, and then
        ' passes on to the caller.
        Try

        ' Each input check sits in its own Try with an empty Catch, so an exception while reading
        ' a control is ignored and the run goes on as if that check had passed.
        Try
            ' A workbook name is demanded only when results are to go to a new workbook.
            If Rb_NewWorkbook.Checked = True Then
                ' This is a text comparison under Option Compare Text, and VB's = treats Nothing
                ' and the empty string as equal, so an unset Text also fails the check, while a
                ' name made only of spaces passes it.
                If Txt_TempName.Text = "" Then
                    ' ErrorProvider flags the text box with the message rather than opening a
                    ' dialog. Exit Sub then leaves through the outer Finally, which restores
                    ' alerts, screen updating and the cursor, and the form stays open for the user
                    ' to correct the input.
                    ErrorProvider1.SetError(Txt_TempName, "Please enter workbook name to save this file")
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try


        Try
            ' Only the four single-digit boxes are tested here. The message appears when all four
            ' are clear, whatever Chk_FirstTwoDigits and Chk_FirstThreeDigits hold. And does not
            ' short-circuit, so every Checked property in the condition is read.
            If Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = False And Chk_ThirdDigit.Checked = False And
                Chk_FourthDigit.Checked = False Then
                ' Both checks above run before any shared field is touched, so stopping at either
                ' one leaves the globals exactly as they were.
                MessageBox.Show("Please select at least one Digit Option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        ' Runs before any shared field below is assigned, so whatever it resets cannot wipe the
        ' values this run is about to set.
        EmptyGlobalVariables()
        Dim workbook_name As String = Nothing

        workbook_name = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ' Captured before the loops below start activating other workbooks, so it holds the name
        ' of the sheet that was active when the user started the run.
        ActiveSheet = Globals.ThisAddIn.Application.ActiveSheet.Name

        ' The name is appended, not substituted, so AryBenfordFld gains one entry on each run
        ' unless something empties it first.
        AryBenfordFld.Add(ActiveSheet)
        Dim lRows As Integer = gCFTotalRows
        Dim sourceFirstFld As String

        ' Single-field mode wraps the combo text in square brackets and stores it in both
        ' sourceFirstFld and gReFirstFld: a field named Amount becomes [Amount]. Two-field mode
        ' stores both selected names as they appear in the combos, without brackets. If neither
        ' radio button is checked, GFName, gReFirstFld and gReSecFld keep whatever values they
        ' already held.
        If Rb_SingleFld.Checked = True Then
            GFName = "Benfords Law"
            sourceFirstFld = "[" & cboSelectNumericField.Text & "]"
            gReFirstFld = sourceFirstFld
        ElseIf Rb_Sum2Flds.Checked = True Then
            ' Two-field mode names the function Benfords Law Two. However, every digit option
            ' except First assigns Benfords Law again before its pass, so only First-digit results
            ' are produced under this name.
            GFName = "Benfords Law Two"
            ' SelectedItem is Nothing when no item is picked. Calling ToString on it then throws
            ' outside any inner Try, so the exception leaves the method once the Finally block has
            ' run.
            gReFirstFld = cboSelectNumericField.SelectedItem.ToString

            ' The same Nothing rule applies to the secondary combo. The second field is kept in
            ' its own global, apart from the first.
            gReSecFld = Cbo_SecondaryFld.SelectedItem.ToString
        End If

        ' The form shows the wait cursor from here on. Each pass resets it to Default when it
        ' finishes, so in a multi-option run only the first pass shows it, and the Finally block
        ' resets it on every way out.
        Me.Cursor = Cursors.WaitCursor

        Dim PeriodType As String = Nothing
        Dim gCount As Integer = 0

        If Chk_FirstDigit.Checked = True Then gCount = gCount + 1
        If Chk_SecondDigit.Checked = True Then gCount = gCount + 1
        If Chk_ThirdDigit.Checked = True Then gCount = gCount + 1
        If Chk_FourthDigit.Checked = True Then gCount = gCount + 1
        If Chk_FirstTwoDigits.Checked = True Then gCount = gCount + 1
        If Chk_FirstThreeDigits.Checked = True Then gCount = gCount + 1

        Try
            ' A new list is made on every run, so fields checked in an earlier run do not carry
            ' over. Items are added in list order, so the display fields keep the order shown in
            ' Lst_SelInputFld.
            gRESelFld_ToDis = New ArrayList
            For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                If Lst_SelInputFld.GetItemChecked(i) = True Then
                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                End If
            Next
            ' With no field checked, the run stops here: the code calls Me.Show on the form,
            ' resets the Excel pointer, and leaves the rest of the restoring to the Finally block.
            ' The digit boxes have already passed their check by this point.
            If gRESelFld_ToDis.Count = 0 Then
                MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' Each of the six single-option conditions tests every box, so a branch runs only when its
        ' own box is the only one checked. With First and Third both checked, for example, control
        ' falls through to the final Else, which runs a First pass and then a Third pass. The
        ' First branch is the only single-option branch that copies gReSecFld into the audit log
        ' and leaves GFName as it was set above.
        If Chk_FirstDigit.Checked = True And Chk_SecondDigit.Checked = False And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = False And
            Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = False Then
            ' Assigned before EmptyAuditLogVariables and the copies below, so ALgRePeriodType
            ' records First for this run.
            gRePeriodType = "First"
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgRePeriodType = gRePeriodType

            ' The Excel pointer is set back to normal before the loop starts; only the form's own
            ' cursor shows that the run is busy.
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

            ' Workbooks are processed in list order. If eLambda_WorkbookNames is empty, no
            ' workbook is touched and the branch goes straight to resetting the cursors.
            For iRowCount As Integer = 0 To eLambda_WorkbookNames.Count - 1
                ' ToString turns each entry into a String before it indexes Workbooks, so the
                ' entry is always looked up as a workbook name and never as a position.
                Dim tempwb As String = eLambda_WorkbookNames.Item(iRowCount).ToString
                Try
                    ' Workbooks is indexed by workbook name. Everything below reads
                    ' ActiveWorkbook, so this activation decides which workbook is scanned,
                    ' queried and saved. A workbook that cannot be activated is skipped.
                    CType(Globals.ThisAddIn.Application.Workbooks(tempwb), _Workbook).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Dim SheetNames As ArrayList = New ArrayList()
                ' Sheet names are gathered once per workbook so that each listed sheet can be
                ' looked up locally. If the enumeration throws, the list keeps the names read so
                ' far, and any listed sheet missing from it is skipped.
                Try
                    ' Each sheet is typed as Object, so Sheet.Name is resolved by late binding at
                    ' run time. Chart sheets are not in the Worksheets collection, so a chart
                    ' sheet's name is never collected.
                    For Each Sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        SheetNames.Add(Sheet.Name)
                    Next
                Catch ex As Exception

                End Try
                ' Every name in eLambda_WorksheetNames is tried against every workbook, so a sheet
                ' name that exists in several workbooks is analysed once in each of them.
                For iSheetCount As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim sht As String = eLambda_WorksheetNames.Item(iSheetCount).ToString
                    ' ArrayList.Contains compares with String.Equals, which Option Compare Text
                    ' does not affect. A listed name Sales therefore does not match a sheet named
                    ' SALES.
                    If SheetNames.Contains(sht) = True Then

                        ' For a sheet named Sales the message reads Loading "Sales"
                        ' Results...Please Wait; each four-quote literal contributes one quote
                        ' mark.
                        processThread.Show("Loading " & """" & sht & """" & " Results...Please Wait")
                        ' tabname becomes the sheet name plus a dollar sign, so Sales becomes
                        ' Sales$. FrmResultsEarlyBinding is given no arguments, so nothing about
                        ' the current sheet is passed to it directly; tabname is assigned first in
                        ' every iteration.
                        tabname = sht & "$"
                        ' In template mode the sheet is not queried; a log entry is added under
                        ' temp_GFunName instead. Because of Option Compare Text, yes in any letter
                        ' case selects this path. The progress bar is not started on this path,
                        ' yet EndProgressBar and Save below still run for the sheet.
                        If eCTemp = "Yes" Then
                            temp_GFunName = "Statistics- Benfords Law"
                            AddTo_TemplateLog(1)
                        Else
                            ' A fresh FrmNavigate is created for each sheet, so nothing held
                            ' inside it from the previous sheet's export carries over. This code
                            ' never shows the form; it only calls its methods.
                            Dim m2 As New FrmNavigate

                            ' The empty-result and failure paths below end the progress bar
                            ' explicitly. Every path that continues the loop also reaches the
                            ' EndProgressBar call after the If.
                            STartProgressBar()
                            With m2
                                ' FrmResultsEarlyBinding is called without the With prefix, so it
                                ' is not a member of m2. On True, the code next reads
                                ' cDs.Tables(0), so that table must be filled by the time the call
                                ' returns.
                                If FrmResultsEarlyBinding() = True Then
                                    ' Zero rows is not treated as an error: the user is told,
                                    ' nothing is exported for this sheet, and the loop moves on to
                                    ' the next listed sheet.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        ' The message box is modal, so the loop waits for the user
                                        ' at every sheet that returns no rows.
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else

                                        ' Both classify lists are emptied before LoadClassify, so
                                        ' the export for this sheet starts from empty lists rather
                                        ' than the previous sheet's entries.
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()
                                        ' Alerts and screen updating are forced off again right
                                        ' before the export, so the export runs with both off
                                        ' whatever the earlier calls in this iteration did to
                                        ' them.
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False

                                        ' LoadClassify runs before ExportToExcel on the same
                                        ' FrmNavigate instance; every single-option branch keeps
                                        ' this order.
                                        .LoadClassify()
                                        .ExportToExcel()

                                    End If
                                Else
                                    ' A failed query stops the whole run, not just this sheet.
                                    ' Exit Sub skips the remaining sheets, the remaining workbooks
                                    ' and the Me.Close at the end, so the form stays open behind
                                    ' WINCER_Err_Msg. Workbooks finished earlier were already
                                    ' saved, but the Save for the current sheet does not run.
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If
                            End With
                        End If
                    End If
                    ' This runs for every listed sheet name, including names the workbook does not
                    ' contain, so each workbook is saved once per entry in eLambda_WorksheetNames.
                    ' With alerts off, these saves raise no prompts.
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next
                ' One more save after the sheet loop, which also covers an empty sheet list. With
                ' two workbooks and three listed sheet names this branch saves 2 × (3 + 1) = 8
                ' times.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            ' Both cursors go back to normal only after every workbook in the list has been
            ' processed.
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = True And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = False And
            Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = False Then
            ' Branch taken when Second is the only checked box. It follows the First-digit branch
            ' step for step, except for the period type, the GFName reset and the absence of a
            ' gReSecFld copy.
            gRePeriodType = "Second"
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgRePeriodType = gRePeriodType
            ' This overrides the two-field name set earlier, so a two-field run of this option
            ' proceeds under Benfords Law.
            GFName = "Benfords Law"
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

            ' The same activate, scan, query and save loop as the First-digit branch; a workbook
            ' that cannot be activated is skipped.
            For iRowCount As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim tempwb As String = eLambda_WorkbookNames.Item(iRowCount).ToString
                Try
                    CType(Globals.ThisAddIn.Application.Workbooks(tempwb), _Workbook).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Dim SheetNames As ArrayList = New ArrayList()
                Try
                    For Each Sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        SheetNames.Add(Sheet.Name)
                    Next
                Catch ex As Exception

                End Try
                For iSheetCount As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim sht As String = eLambda_WorksheetNames.Item(iSheetCount).ToString
                    If SheetNames.Contains(sht) = True Then

                        processThread.Show("Loading " & """" & sht & """" & " Results...Please Wait")
                        tabname = sht & "$"
                        ' Every branch records the same temp_GFunName here, whichever digit option
                        ' is running.
                        If eCTemp = "Yes" Then
                            temp_GFunName = "Statistics- Benfords Law"
                            AddTo_TemplateLog(1)
                        Else
                            Dim m2 As New FrmNavigate

                            STartProgressBar()
                            With m2
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()

                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False

                                        .LoadClassify()
                                        .ExportToExcel()

                                    End If
                                Else
                                    ' As in the First-digit branch, this exit abandons every
                                    ' remaining sheet and workbook and leaves the form open.
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If
                            End With
                        End If
                    End If
                    EndProgressBar()
                    ' Saved whether or not the sheet name was found in this workbook.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = False And Chk_ThirdDigit.Checked = True And Chk_FourthDigit.Checked = False And
            Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = False Then
            ' Branch taken when Third is the only checked box. ALgReFirstFld and ALgRePeriodType
            ' are refilled for it; ALgReSecFld is not assigned.
            gRePeriodType = "Third"
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgRePeriodType = gRePeriodType
            ' Two-field mode loses the Benfords Law Two name here too.
            GFName = "Benfords Law"
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

            For iRowCount As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim tempwb As String = eLambda_WorkbookNames.Item(iRowCount).ToString
                Try
                    CType(Globals.ThisAddIn.Application.Workbooks(tempwb), _Workbook).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Dim SheetNames As ArrayList = New ArrayList()
                Try
                    For Each Sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        SheetNames.Add(Sheet.Name)
                    Next
                Catch ex As Exception

                End Try
                For iSheetCount As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim sht As String = eLambda_WorksheetNames.Item(iSheetCount).ToString
                    If SheetNames.Contains(sht) = True Then

                        processThread.Show("Loading " & """" & sht & """" & " Results...Please Wait")
                        tabname = sht & "$"
                        If eCTemp = "Yes" Then
                            temp_GFunName = "Statistics- Benfords Law"
                            AddTo_TemplateLog(1)
                        Else
                            Dim m2 As New FrmNavigate

                            STartProgressBar()
                            With m2
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()

                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False

                                        .LoadClassify()
                                        .ExportToExcel()

                                    End If
                                Else
                                    ' A failed query ends the run here, as in the other branches.
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If
                            End With
                        End If
                    End If
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = False And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = True And
            Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = False Then
            ' Branch taken when Fourth is the only checked box, with the same loop and export
            ' steps as the Second and Third branches.
            gRePeriodType = "Fourth"
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgRePeriodType = gRePeriodType
            GFName = "Benfords Law"
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

            For iRowCount As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim tempwb As String = eLambda_WorkbookNames.Item(iRowCount).ToString
                Try
                    CType(Globals.ThisAddIn.Application.Workbooks(tempwb), _Workbook).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Dim SheetNames As ArrayList = New ArrayList()
                Try
                    For Each Sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        SheetNames.Add(Sheet.Name)
                    Next
                Catch ex As Exception

                End Try
                For iSheetCount As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim sht As String = eLambda_WorksheetNames.Item(iSheetCount).ToString
                    If SheetNames.Contains(sht) = True Then

                        processThread.Show("Loading " & """" & sht & """" & " Results...Please Wait")
                        tabname = sht & "$"
                        If eCTemp = "Yes" Then
                            temp_GFunName = "Statistics- Benfords Law"
                            AddTo_TemplateLog(1)
                        Else
                            Dim m2 As New FrmNavigate

                            STartProgressBar()
                            With m2
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()

                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False

                                        .LoadClassify()
                                        .ExportToExcel()

                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If
                            End With
                        End If
                    End If
                    EndProgressBar()
                    ' Saves the active workbook once per listed sheet name, as in the other
                    ' branches.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = False And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = False And
            Chk_FirstTwoDigits.Checked = True And Chk_FirstThreeDigits.Checked = False Then
            ' Branch taken when FirstTwoDigits is the only checked box. gRePeriodType is not
            ' assigned in this branch, so ALgRePeriodType copies whatever value the field already
            ' held when the run reached this point.
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgRePeriodType = gRePeriodType
            GFName = "Benfords Law"
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

            For iRowCount As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim tempwb As String = eLambda_WorkbookNames.Item(iRowCount).ToString
                Try
                    CType(Globals.ThisAddIn.Application.Workbooks(tempwb), _Workbook).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Dim SheetNames As ArrayList = New ArrayList()
                Try
                    For Each Sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        SheetNames.Add(Sheet.Name)
                    Next
                Catch ex As Exception

                End Try
                For iSheetCount As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim sht As String = eLambda_WorksheetNames.Item(iSheetCount).ToString
                    If SheetNames.Contains(sht) = True Then

                        processThread.Show("Loading " & """" & sht & """" & " Results...Please Wait")
                        ' The sheet reference is built the same way as in the single-digit
                        ' branches, Sales becoming Sales$.
                        tabname = sht & "$"
                        If eCTemp = "Yes" Then
                            temp_GFunName = "Statistics- Benfords Law"
                            AddTo_TemplateLog(1)
                        Else
                            Dim m2 As New FrmNavigate

                            STartProgressBar()
                            With m2
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()

                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False

                                        .LoadClassify()
                                        .ExportToExcel()

                                    End If
                                Else
                                    ' A failed query ends the whole run here as well.
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If
                            End With
                        End If
                    End If
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = False And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = False And
            Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = True Then
            ' Branch taken when FirstThreeDigits is the only checked box. Like the FirstTwoDigits
            ' branch, it leaves gRePeriodType as it found it and copies that value into the audit
            ' log.
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgRePeriodType = gRePeriodType
            GFName = "Benfords Law"
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

            For iRowCount As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim tempwb As String = eLambda_WorkbookNames.Item(iRowCount).ToString
                Try
                    CType(Globals.ThisAddIn.Application.Workbooks(tempwb), _Workbook).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Dim SheetNames As ArrayList = New ArrayList()
                Try
                    For Each Sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        SheetNames.Add(Sheet.Name)
                    Next
                Catch ex As Exception

                End Try
                For iSheetCount As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim sht As String = eLambda_WorksheetNames.Item(iSheetCount).ToString
                    If SheetNames.Contains(sht) = True Then

                        processThread.Show("Loading " & """" & sht & """" & " Results...Please Wait")
                        tabname = sht & "$"
                        If eCTemp = "Yes" Then
                            temp_GFunName = "Statistics- Benfords Law"
                            AddTo_TemplateLog(1)
                        Else
                            Dim m2 As New FrmNavigate

                            STartProgressBar()
                            With m2
                                If FrmResultsEarlyBinding() = True Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Else
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()

                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False

                                        .LoadClassify()
                                        .ExportToExcel()

                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If
                            End With
                        End If
                    End If
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next
                ' The final save for each workbook in this branch, reached even when no listed
                ' sheet matched.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
        Else
            ' Any other combination: one full pass per checked box, in the order First, Second,
            ' Third, Fourth, FirstTwo, FirstThree. Each pass loops every workbook and sheet again.
            ' With First and Second checked, two workbooks and three listed sheet names, each
            ' workbook is activated twice and saved 2 × 4 = 8 times.
            If Chk_FirstDigit.Checked = True Then
                ' Set before EmptyAuditLogVariables and the copies below, so this pass's audit
                ' fields record First.
                gRePeriodType = "First"
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgRePeriodType = gRePeriodType
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

                For iRowCount As Integer = 0 To eLambda_WorkbookNames.Count - 1
                    Dim tempwb As String = eLambda_WorkbookNames.Item(iRowCount).ToString
                    Try
                        CType(Globals.ThisAddIn.Application.Workbooks(tempwb), _Workbook).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    Dim SheetNames As ArrayList = New ArrayList()
                    Try
                        For Each Sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            SheetNames.Add(Sheet.Name)
                        Next
                    Catch ex As Exception

                    End Try
                    For iSheetCount As Integer = 0 To eLambda_WorksheetNames.Count - 1
                        Dim sht As String = eLambda_WorksheetNames.Item(iSheetCount).ToString
                        If SheetNames.Contains(sht) = True Then

                            processThread.Show("Loading " & """" & sht & """" & " Results...Please Wait")
                            tabname = sht & "$"
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Statistics- Benfords Law"
                                AddTo_TemplateLog(1)
                            Else
                                Dim m2 As New FrmNavigate

                                STartProgressBar()
                                With m2
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            ' Multi-option passes export through
                                            ' Load_to_Excel_Sheet, called without the With prefix,
                                            ' instead of m2's LoadClassify and ExportToExcel. On
                                            ' this path the classify lists are not cleared and
                                            ' Excel's settings are not reapplied before the
                                            ' export.
                                            Load_to_Excel_Sheet()

                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        ' Exit Sub abandons this pass and every later pass.
                                        ' Options already completed stay saved in their workbooks;
                                        ' the remaining options never run.
                                        Exit Sub
                                    End If
                                End With
                            End If
                        End If
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    Next
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                ' The form cursor is reset after this pass, so any later passes run with the
                ' default cursor.
                Me.Cursor = Cursors.Default
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            End If
            ' When First is also checked, this pass starts after the First pass has already
            ' processed and saved every workbook.
            If Chk_SecondDigit.Checked = True Then
                gRePeriodType = "Second"
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgRePeriodType = gRePeriodType
                ' From this pass on, GFName stays Benfords Law for the rest of the run, whichever
                ' mode set it above.
                GFName = "Benfords Law"
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

                For iRowCount As Integer = 0 To eLambda_WorkbookNames.Count - 1
                    Dim tempwb As String = eLambda_WorkbookNames.Item(iRowCount).ToString
                    Try
                        CType(Globals.ThisAddIn.Application.Workbooks(tempwb), _Workbook).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    Dim SheetNames As ArrayList = New ArrayList()
                    Try
                        For Each Sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            SheetNames.Add(Sheet.Name)
                        Next
                    Catch ex As Exception

                    End Try
                    For iSheetCount As Integer = 0 To eLambda_WorksheetNames.Count - 1
                        Dim sht As String = eLambda_WorksheetNames.Item(iSheetCount).ToString
                        If SheetNames.Contains(sht) = True Then

                            processThread.Show("Loading " & """" & sht & """" & " Results...Please Wait")
                            tabname = sht & "$"
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Statistics- Benfords Law"
                                AddTo_TemplateLog(1)
                            Else
                                Dim m2 As New FrmNavigate

                                STartProgressBar()
                                With m2
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            ' Same export call as in the First pass; the shared
                                            ' gRePeriodType now holds Second.
                                            Load_to_Excel_Sheet()

                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        ' A failed query here skips the Third, Fourth, FirstTwo
                                        ' and FirstThree passes as well.
                                        Exit Sub
                                    End If
                                End With
                            End If
                        End If
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    Next
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Me.Cursor = Cursors.Default
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            End If

            ' Third pass. It refreshes gRePeriodType and the audit fields, then repeats the full
            ' workbook loop.
            If Chk_ThirdDigit.Checked = True Then
                gRePeriodType = "Third"
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgRePeriodType = gRePeriodType
                GFName = "Benfords Law"
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

                For iRowCount As Integer = 0 To eLambda_WorkbookNames.Count - 1
                    Dim tempwb As String = eLambda_WorkbookNames.Item(iRowCount).ToString
                    Try
                        CType(Globals.ThisAddIn.Application.Workbooks(tempwb), _Workbook).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    Dim SheetNames As ArrayList = New ArrayList()
                    Try
                        For Each Sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            SheetNames.Add(Sheet.Name)
                        Next
                    Catch ex As Exception

                    End Try
                    For iSheetCount As Integer = 0 To eLambda_WorksheetNames.Count - 1
                        Dim sht As String = eLambda_WorksheetNames.Item(iSheetCount).ToString
                        If SheetNames.Contains(sht) = True Then

                            processThread.Show("Loading " & """" & sht & """" & " Results...Please Wait")
                            tabname = sht & "$"
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Statistics- Benfords Law"
                                AddTo_TemplateLog(1)
                            Else
                                Dim m2 As New FrmNavigate

                                STartProgressBar()
                                With m2
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            ' Exported with the period type set to Third.
                                            Load_to_Excel_Sheet()

                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                End With
                            End If
                        End If
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    Next
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Me.Cursor = Cursors.Default
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            End If

            ' Fourth pass, the last of the single-digit passes, with the same structure as the
            ' ones before it.
            If Chk_FourthDigit.Checked = True Then
                gRePeriodType = "Fourth"
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgRePeriodType = gRePeriodType
                GFName = "Benfords Law"
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

                For iRowCount As Integer = 0 To eLambda_WorkbookNames.Count - 1
                    Dim tempwb As String = eLambda_WorkbookNames.Item(iRowCount).ToString
                    Try
                        CType(Globals.ThisAddIn.Application.Workbooks(tempwb), _Workbook).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    Dim SheetNames As ArrayList = New ArrayList()
                    Try
                        For Each Sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            SheetNames.Add(Sheet.Name)
                        Next
                    Catch ex As Exception

                    End Try
                    For iSheetCount As Integer = 0 To eLambda_WorksheetNames.Count - 1
                        Dim sht As String = eLambda_WorksheetNames.Item(iSheetCount).ToString
                        If SheetNames.Contains(sht) = True Then

                            processThread.Show("Loading " & """" & sht & """" & " Results...Please Wait")
                            tabname = sht & "$"
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Statistics- Benfords Law"
                                AddTo_TemplateLog(1)
                            Else
                                Dim m2 As New FrmNavigate

                                STartProgressBar()
                                With m2
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            ' Exported with the period type set to Fourth.
                                            Load_to_Excel_Sheet()
                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                End With
                            End If
                        End If
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    Next
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Me.Cursor = Cursors.Default
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            End If
            ' gRePeriodType is not assigned in this pass, so it copies the value left by the last
            ' earlier pass that set it. With Third and FirstTwoDigits checked, ALgRePeriodType
            ' records Third here.
            If Chk_FirstTwoDigits.Checked = True Then
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgRePeriodType = gRePeriodType
                GFName = "Benfords Law"

                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

                For iRowCount As Integer = 0 To eLambda_WorkbookNames.Count - 1
                    Dim tempwb As String = eLambda_WorkbookNames.Item(iRowCount).ToString
                    Try
                        CType(Globals.ThisAddIn.Application.Workbooks(tempwb), _Workbook).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    Dim SheetNames As ArrayList = New ArrayList()
                    Try
                        For Each Sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            SheetNames.Add(Sheet.Name)
                        Next
                    Catch ex As Exception

                    End Try
                    For iSheetCount As Integer = 0 To eLambda_WorksheetNames.Count - 1
                        Dim sht As String = eLambda_WorksheetNames.Item(iSheetCount).ToString
                        If SheetNames.Contains(sht) = True Then

                            processThread.Show("Loading " & """" & sht & """" & " Results...Please Wait")
                            tabname = sht & "$"
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Statistics- Benfords Law"
                                AddTo_TemplateLog(1)
                            Else
                                Dim m2 As New FrmNavigate

                                STartProgressBar()
                                With m2
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            ' Same export as the other multi-option passes.
                                            Load_to_Excel_Sheet()
                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                End With
                            End If
                        End If
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    Next
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Me.Cursor = Cursors.Default
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            End If
            ' This pass also leaves gRePeriodType unchanged. With Fourth and FirstThreeDigits
            ' checked, its audit fields record Fourth.
            If Chk_FirstThreeDigits.Checked = True Then
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgRePeriodType = gRePeriodType
                GFName = "Benfords Law"

                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

                For iRowCount As Integer = 0 To eLambda_WorkbookNames.Count - 1
                    Dim tempwb As String = eLambda_WorkbookNames.Item(iRowCount).ToString
                    Try
                        CType(Globals.ThisAddIn.Application.Workbooks(tempwb), _Workbook).Activate()
                    Catch ex As Exception
                        Continue For
                    End Try
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    Dim SheetNames As ArrayList = New ArrayList()
                    Try
                        For Each Sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                            SheetNames.Add(Sheet.Name)
                        Next
                    Catch ex As Exception

                    End Try
                    For iSheetCount As Integer = 0 To eLambda_WorksheetNames.Count - 1
                        Dim sht As String = eLambda_WorksheetNames.Item(iSheetCount).ToString
                        If SheetNames.Contains(sht) = True Then

                            processThread.Show("Loading " & """" & sht & """" & " Results...Please Wait")
                            tabname = sht & "$"
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Statistics- Benfords Law"
                                AddTo_TemplateLog(1)
                            Else
                                Dim m2 As New FrmNavigate

                                STartProgressBar()
                                With m2
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            EndProgressBar()
                                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Else
                                            ' Same export as the other multi-option passes.
                                            Load_to_Excel_Sheet()
                                        End If
                                    Else
                                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        EndProgressBar()
                                        Exit Sub
                                    End If
                                End With
                            End If
                        End If
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                    Next
                    ' Final save for each workbook in the last pass.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Me.Cursor = Cursors.Default
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            End If

        End If

        ' Only a run that passed every check and hit no failed query gets here. The validation
        ' exits and the query-failure exits leave the form open instead.
        Me.Close()
        EndProgressBar()

        Finally
        ' Restores the Excel settings turned off at the start of the method, and the form's wait
        ' cursor, on every way out of it.
        Me.Cursor = Cursors.Default
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub
End Class

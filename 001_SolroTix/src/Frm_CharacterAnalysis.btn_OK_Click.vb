' Handles the OK and Cancel buttons of a character-pattern query dialog in an Excel add-in. OK
' checks the user's choices, builds LIKE fragments and a WHERE clause for the chosen column into
' shared g* variables, and copies them to AL* audit-log variables. It then closes the form and,
' unless a template step is being recorded, runs the query through FrmResultsEarlyBinding. Results
' either go to Excel sheets, optionally copied into a newly saved workbook and removed from the
' source workbook, or are shown in a FrmNavigate grid. Excel DisplayAlerts and ScreenUpdating are
' switched off for the export and switched back on at its exits and at the end; Cancel clears the
' template-modified flag and restores the same settings.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods
Partial Public Class Frm_CharacterAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OK.Click

        ' Option Compare Text makes this and the other string flag tests case-insensitive. When
        ' the flag holds, eLambda_QueryCharacter_Function does all the work and none of the checks
        ' below run.
        If eLambda_Status = "True" Then
            eLambda_QueryCharacter_Function()
            Exit Sub
        End If

        ErrorProvider1.Clear()
        ' Reached only when none of the three pattern boxes is ticked; any one ticked box is
        ' enough to continue.
        If Not Me.chk_BeginsWith.Checked And Not Me.chk_EndsWith.Checked And Not Me.chk_ContainsWith.Checked Then
            System.Windows.Forms.MessageBox.Show("Select at least one option", _
                          "eCAAT", _
                          MessageBoxButtons.OK, _
                          MessageBoxIcon.Information)
        Else

            If Rb_ExcelSheet.Checked Then

                ' A new-workbook target needs both a folder and a file name, checked in that
                ' order. Because VB's = treats Nothing and "" alike, an empty string also fails
                ' each check.
                If ExcelSheetLoc_NewWB = "New_WB" Then

                    If ExcelSheetLoc_WBLocation = vbNullString Then

                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub

                    ElseIf ExcelSheetLoc_WBName = vbNullString Then

                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub

                    End If

                End If

            End If

            col_Name = cmb_AmountColumn.SelectedItem.ToString

            ' If neither match radio button is checked, gReSecFld keeps whatever value it held
            ' before.
            gReFirstFld = col_Name

            If Rb_EntireContents.Checked = True Then
                gReSecFld = "EntireMatch"
            ElseIf Rb_CellMatch.Checked = True Then
                gReSecFld = "Contains"
            End If

            ' Begins or Ends takes precedence. With Begins and Contains both ticked, the label
            ' still gets " With ". Each value is appended to the variable's current content rather
            ' than replacing it.
            If chk_BeginsWith.Checked = True Or chk_EndsWith.Checked = True Then
                gReIncrVal = gReIncrVal & " With "
            ElseIf chk_ContainsWith.Checked = True Then
                gReIncrVal = gReIncrVal & " Contains "
            End If


            Try

                ' Collects the checked field names. An empty list reopens the selection instead of
                ' running.
                gRESelFld_ToDis = New ArrayList

                For x = 0 To (Lst_SelInputFld.Items.Count - 1)

                    If Lst_SelInputFld.GetItemChecked(x) = True Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(x).ToString)
                    End If

                Next

                If gRESelFld_ToDis.Count = 0 Then

                    System.Windows.Forms.MessageBox.Show("Please Select at least one field from Select Fields.", _
                             "eCAAT", _
                             MessageBoxButtons.OK, _
                             MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    ' DialogResult None keeps the dialog from being closed by this click, and
                    ' index 1 brings the user to the second tab to tick fields. Any error raised
                    ' while reading the list is swallowed by the empty Catch.
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Me.TabControl1.SelectedIndex = 1
                    Exit Sub

                End If

            Catch ex As Exception

            End Try

            Try
                ' Runs before the query is built. Failures are ignored so that the query still
                ' runs.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try

            Try

                ' gReintFld is the joiner placed between the Begins and Ends conditions. If
                ' neither radio is set, it keeps its previous value.
                If rad_AND.Checked = True Then
                    gReintFld = " And "
                ElseIf rad_OR.Checked = True Then
                    gReintFld = " Or "
                End If

                Try

                    ' Each text has its single quotes doubled, so O'Neil becomes O''Neil inside
                    ' the literal. The trailing " Or " is then peeled off one character group at a
                    ' time: space, r, O, space. TrimEnd removes characters, not words. Trimming
                    ' stops at the closing quote of the pattern, so the pattern text itself is
                    ' never cut.
                    If chk_BeginsWith.Checked = True And chk_EndsWith.Checked = True Then
                        gReMinVal = gReMinVal & "[" & Me.cmb_AmountColumn.SelectedItem.ToString & "] like '" & Trim(tb_BeginsWith.Text).Replace("'", "''") & "%' " & gReintFld & "[" & cmb_AmountColumn.SelectedItem.ToString & "] like '%" & Trim(tb_EndsWith.Text).Replace("'", "''") & "' Or "
                        gReMinVal = gReMinVal.TrimEnd(" ")
                        gReMinVal = gReMinVal.TrimEnd("r")
                        gReMinVal = gReMinVal.TrimEnd("O")
                        gReMinVal = gReMinVal.TrimEnd(" ")
                    ElseIf chk_BeginsWith.Checked = True Then
                        ' The joiner is appended and then removed again. For Begins "AB" with And,
                        ' "[Col] like 'AB%'  And " loses the trailing space, then d, n and A, then
                        ' two spaces, leaving "[Col] like 'AB%'".
                        gReMinVal = gReMinVal & "[" & Me.cmb_AmountColumn.SelectedItem.ToString & "] like '" & Trim(tb_BeginsWith.Text).Replace("'", "''") & "%' " & gReintFld & ""

                        If gReintFld = " And " Then
                            gReMinVal = gReMinVal.TrimEnd(" ")
                            gReMinVal = gReMinVal.TrimEnd("d")
                            gReMinVal = gReMinVal.TrimEnd("n")
                            gReMinVal = gReMinVal.TrimEnd("A")
                            gReMinVal = gReMinVal.TrimEnd(" ")
                        ElseIf gReintFld = " Or " Then
                            gReMinVal = gReMinVal.TrimEnd(" ")
                            gReMinVal = gReMinVal.TrimEnd("r")
                            gReMinVal = gReMinVal.TrimEnd("O")
                            gReMinVal = gReMinVal.TrimEnd(" ")
                        End If

                    ElseIf chk_EndsWith.Checked = True Then
                        ' Same as above with a leading wildcard: Ends "XY" gives "[Col] like
                        ' '%XY'". Only one of Begins or Ends was ticked here, so the joiner is
                        ' stripped again.
                        gReMinVal = gReMinVal & "[" & Me.cmb_AmountColumn.SelectedItem.ToString & "] like '%" & Trim(tb_EndsWith.Text).Replace("'", "''") & "' " & gReintFld & ""

                        If gReintFld = " And " Then
                            gReMinVal = gReMinVal.TrimEnd(" ")
                            gReMinVal = gReMinVal.TrimEnd("d")
                            gReMinVal = gReMinVal.TrimEnd("n")
                            gReMinVal = gReMinVal.TrimEnd("A")
                            gReMinVal = gReMinVal.TrimEnd(" ")
                        ElseIf gReintFld = " Or " Then
                            gReMinVal = gReMinVal.TrimEnd(" ")
                            gReMinVal = gReMinVal.TrimEnd("r")
                            gReMinVal = gReMinVal.TrimEnd("O")
                            gReMinVal = gReMinVal.TrimEnd(" ")
                        End If

                    End If

                    If chk_ContainsWith.Checked = True Then

                        ' The Contains text goes into gReMaxVal, separate from the Begins and Ends
                        ' fragment. EntireContents wraps it as '%AB%'. CellMatch instead produces
                        ' "[Col] like 'AB%' Or [Col] like '%AB'".
                        If Rb_EntireContents.Checked Then
                            gReMaxVal = gReMaxVal & "[" & Me.cmb_AmountColumn.SelectedItem.ToString & "] like '%" & Trim(tb_ContainsWith.Text).Replace("'", "''") & "%' "

                        ElseIf Rb_CellMatch.Checked Then
                            gReMaxVal = gReMaxVal & "[" & Me.cmb_AmountColumn.SelectedItem.ToString & "] like '" & Trim(tb_ContainsWith.Text).Replace("'", "''") & "%' Or [" & cmb_AmountColumn.SelectedItem.ToString & "] like '%" & Trim(tb_ContainsWith.Text).Replace("'", "''") & "'"
                        End If
                    End If

                Catch ex As Exception

                End Try
                ' Four cases set the WHERE clause. All with no condition leaves both values
                ' Nothing. A range with no condition, From 10 and To 20, gives " WHERE  sc_no
                ' BETWEEN 10 AND 20". A condition plus a range puts the condition first and adds "
                ' AND  sc_no BETWEEN ...".
                If OptAll.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing

                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> vbNullString Then

                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)

                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = vbNullString Then

                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> vbNullString Then

                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

                End If

                Try

                    ' Removes trailing commas from the three fragments. Any error here is ignored.
                    gReMinVal = gReMinVal.TrimEnd(",")
                    gReMaxVal = gReMaxVal.TrimEnd(",")
                    gReIncrVal = gReIncrVal.TrimEnd(",")

                Catch ex As Exception

                End Try

                ' Records the source workbook's name before any export. Later, a Copy makes a new
                ' workbook active, and this name is needed to switch back and delete sheets there.
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                GFName = "CharacterAnalysis"

                ' Must run before the AL* assignments below, or it would clear them. gRePeriodType
                ' is not set in this handler and is copied as it stands.
                EmptyAuditLogVariables()

                ALgReFirstFld = gReFirstFld
                ALgReintFld = gReintFld
                ALgRePeriodType = gRePeriodType

                ALgReMinVal = gReMinVal

                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal

                ALgReActualcond = gReActualcond
                ALgReCondtoDisp = gReCondtoDisp

                ' The handler keeps running after Close. The rest of the work, including reads of
                ' this form's controls, happens after the dialog is closed.
                Me.Close()

                Try

                    If Sampling_Status = True Then


                        ' When a template is being recorded, this step is only written to the
                        ' template log, and no query runs.
                        If eCTemp = "Yes" Then


                            temp_GFunName = "Query- Character"
                            AddTo_TemplateLog(1)

                        Else

                            Dim Frm_Results As New FrmNavigate
                            Dim FrmResults As FrmNavigate

                            ' The sampling path mirrors the non-sampling path below. However, it
                            ' never shows the results grid and never writes the audit log. When
                            ' the output is not an Excel sheet, it only ends the progress bar.
                            STartProgressBar()

                            FrmResults = Frm_Results

                            ' When the server connection is active, the whole query block is
                            ' skipped and only the progress bar is ended.
                            If Server_Connection.Svr_sCAAT_Active = False Then
                                If FrmResultsEarlyBinding() = True Then

                                    ' Exit Try leaves through the outer Try blocks to the final
                                    ' lines, which turn alerts and screen updating back on.
                                    If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                        Me.Close()
                                        Exit Try
                                    End If

                                    ' This exit happens before alerts or screen updating are
                                    ' turned off, so neither needs restoring here.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                        System.Windows.Forms.MessageBox.Show("No Records Found", _
                               "eCAAT", _
                               MessageBoxButtons.OK, _
                               MessageBoxIcon.Information)
                                        Exit Sub
                                    End If

                                    If Rb_ExcelSheet.Checked Then

                                        ' Both lists are cleared so that the names read below come
                                        ' only from what LoadClassify and ExportToExcel add during
                                        ' this run.
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()

                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False

                                        Frm_Results.LoadClassify()
                                        Frm_Results.ExportToExcel()

                                        Try

                                            ' AryClassifyFld names the sheets to copy into the new
                                            ' workbook. AryClassifyDel names the sheets to remove
                                            ' from the source afterwards.
                                            If ExcelSheetLoc_NewWB = "New_WB" Then

                                                Dim WBLocation As String
                                                WBLocation = ExcelSheetLoc_WBLocation
                                                NewFileName = ExcelSheetLoc_WBName

                                                Dim iCount As Integer = 0
                                                iCount = AryClassifyFld.Count

                                                ' Sheets(array).Copy with no target puts the sheets
                                                ' in a new workbook and activates it, so SaveAs
                                                ' below acts on that copy. Only one or two sheet
                                                ' names are handled; with any other count nothing is
                                                ' copied or saved.
                                                Select Case iCount

                                                    Case 1

                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()

                                                    Case 2

                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                                    Case Else
                                                        ' Exit Try goes to the deletion block below, which
                                                        ' still runs. It activates the source workbook and
                                                        ' looks up NewFileName, and any error there is
                                                        ' swallowed.
                                                        Exit Try
                                                End Select

                                                ' The path is built by plain concatenation, so the
                                                ' location must already end in a folder separator.
                                                ' The format is the macro-free .xlsx workbook, and
                                                ' the final argument turns off the backup copy.
                                                ChDir(WBLocation)
                                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(WBLocation & NewFileName, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False)

                                            End If

                                        Catch ex As Exception
                                            ' Any failure while copying or saving restores both
                                            ' Excel settings and ends the handler, so nothing is
                                            ' deleted from the source workbook.
                                            EndProgressBar()
                                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Exit Sub

                                        End Try

                                        Try

                                            If ExcelSheetLoc_NewWB = "New_WB" Then


                                                ' Deletion works on whichever workbook is active, so
                                                ' the source workbook is activated first.
                                                ' DisplayAlerts is set off again for each sheet to
                                                ' suppress Excel's delete confirmation.
                                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()

                                                For IGetSheetName As Integer = 0 To AryClassifyDel.Count - 1

                                                    Dim strSheetName As String = Nothing

                                                    strSheetName = AryClassifyDel(IGetSheetName).ToString()
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.Sheets(strSheetName).Delete()

                                                Next

                                                ' Leaves the new workbook active, so the optional
                                                ' pivot step and its Save act on it rather than on
                                                ' the source.
                                                Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()

                                            End If

                                        Catch ex As Exception

                                        End Try

                                        ' The pivot step runs on the active workbook, and the
                                        ' result is then saved in place.
                                        If Chk_3DReports.Checked Then
                                            EmpCol()
                                            PivotTableMacro()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                        End If

                                        EndProgressBar()
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True

                                        Exit Sub
                                    End If

                                Else

                                    ' FrmResultsEarlyBinding returned False, so the stored error
                                    ' message is shown and the run stops.
                                    System.Windows.Forms.MessageBox.Show(PRISAREX_Err_Msg, _
                                                         "eCAAT", _
                                                         MessageBoxButtons.OK, _
                                                         MessageBoxIcon.Information)
                                    EndProgressBar()
                                    Exit Sub
                                End If
                            End If

                            EndProgressBar()
                            FrmResults = Nothing

                        End If

                    Else

                        ' Non-sampling path: the same query and export steps as above. In
                        ' addition, non-Excel output is written to the audit log and then shown in
                        ' the results dialog.
                        Dim Frm_Results As New FrmNavigate
                        Dim FrmResults As FrmNavigate

                        STartProgressBar()

                        FrmResults = Frm_Results

                        ' When the server connection is active, the query block is skipped. The
                        ' dialog is still created and shown below.
                        If Server_Connection.Svr_sCAAT_Active = False Then
                            If FrmResultsEarlyBinding() = True Then

                                ' As above, Exit Try skips to the lines that restore alerts and
                                ' screen updating.
                                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                    Me.Close()
                                    Exit Try
                                End If

                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    System.Windows.Forms.MessageBox.Show("No Records Found", _
                               "eCAAT", _
                               MessageBoxButtons.OK, _
                               MessageBoxIcon.Information)
                                    Exit Sub
                                End If

                                If Rb_ExcelSheet.Checked Then

                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()

                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False

                                    Frm_Results.LoadClassify()
                                    Frm_Results.ExportToExcel()

                                    Try

                                        ' The new-workbook copy, save and source-sheet deletion
                                        ' below repeat the sampling branch, including the limit of
                                        ' one or two sheet names.
                                        If ExcelSheetLoc_NewWB = "New_WB" Then

                                            Dim WBLocation As String
                                            WBLocation = ExcelSheetLoc_WBLocation
                                            NewFileName = ExcelSheetLoc_WBName

                                            Dim iCount As Integer = 0
                                            iCount = AryClassifyFld.Count

                                            Select Case iCount

                                                Case 1

                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()

                                                Case 2

                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                                Case Else
                                                    ' With any other sheet count, nothing is copied or
                                                    ' saved. The deletion block still runs, and its
                                                    ' errors are ignored.
                                                    Exit Try
                                            End Select

                                            ChDir(WBLocation)
                                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(WBLocation & NewFileName, Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook, , , , False)

                                        End If

                                    Catch ex As Exception
                                        EndProgressBar()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Exit Sub

                                    End Try

                                    Try

                                        If ExcelSheetLoc_NewWB = "New_WB" Then

                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()

                                            For IGetSheetName As Integer = 0 To AryClassifyDel.Count - 1

                                                Dim strSheetName As String = Nothing

                                                strSheetName = AryClassifyDel(IGetSheetName).ToString()
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(strSheetName).Delete()

                                            Next

                                            Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()

                                        End If

                                    Catch ex As Exception

                                    End Try

                                    If Chk_3DReports.Checked Then
                                        EmpCol()
                                        PivotTableMacro()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                    End If

                                    EndProgressBar()

                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Exit Sub
                                End If

                            Else

                                System.Windows.Forms.MessageBox.Show(PRISAREX_Err_Msg, _
                                                     "eCAAT", _
                                                     MessageBoxButtons.OK, _
                                                     MessageBoxIcon.Information)
                                EndProgressBar()
                                Exit Sub
                            End If
                            ' Reached only when the output is not an Excel sheet. The logged count
                            ' is the number of rows in the first result table.
                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                        End If
                        EndProgressBar()

                        ' DoubleBuffered comes from the imported SolroTix.ExtensionMethods.
                        ' ShowDialog blocks until the user closes the grid, and only then is the
                        ' form disposed.
                        Frm_Results.DataGridView1.DoubleBuffered(True)
                        FrmResults.ShowDialog()
                        FrmResults.Dispose()
                        FrmResults = Nothing

                    End If

                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try

            ' Reached after the non-Excel path and after the Exit Try jumps. It makes sure Excel
            ' is not left with alerts or screen updating switched off.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        End If

    End Sub
    ''' <summary>
    ''' Discards any pending template change, then closes the form and restores both Excel settings.
    ''' No query state is built or changed here.
    ''' </summary>
    Private Sub btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Cancel.Click

        SavedTemplate_ModifiedStatus = "False"

        Me.Close()
        GC.Collect()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

End Class

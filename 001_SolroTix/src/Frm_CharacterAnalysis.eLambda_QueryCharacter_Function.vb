' Validates the character-analysis form, stores the chosen column, match mode,
' begins/ends/contains texts and filter condition in shared global variables, then runs the
' analysis on each listed workbook and worksheet. Btn_Add_Click separately builds SQL LIKE
' fragments in the same globals, doubling apostrophes in each text.
' eLambda_QueryCharacter_Function closes the form before the run. It then takes every listed
' workbook it can activate and passes each listed sheet in it through FrmResultsEarlyBinding and
' FrmNavigate, optionally copying classify sheets into a new saved workbook and building pivot
' reports. Excel alerts and screen updating are turned off during export and turned back on at the
' end or on a binding error. Option Compare Text makes the = and <> string comparisons here
' case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports WINCER_PF
Imports System.Data.SqlClient
Imports SolroTix.GlobalVariable1

Partial Public Class Frm_CharacterAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' If validation fails, the method shows a message or an ErrorProvider icon and returns with
    ''' the form still open. Once validation passes, the form closes, and later failures are either
    ''' reported per sheet or swallowed by the empty Catch blocks.
    ''' </summary>
    Private Sub eLambda_QueryCharacter_Function()
        EmptyGlobalVariables()
        ErrorProvider1.Clear()
        ' All three checkboxes are read, since And does not short-circuit. The analysis needs at
        ' least one of begins, ends or contains.
        If chk_BeginsWith.Checked = False And chk_EndsWith.Checked = False And chk_ContainsWith.Checked = False Then
            MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else


            If Rb_ExcelSheet.Checked = True Then
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    ' In VB a String compared with Nothing is also True for an empty string, so a
                    ' blank location is rejected here too.
                    If ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
            ' A column must be selected in cmb_AmountColumn. This line sits outside any Try, so
            ' with no selection the ToString call throws to the caller.
            col_Name = cmb_AmountColumn.SelectedItem.ToString()

            gReFirstFld = col_Name
            ' If neither match radio button is checked, gReSecFld keeps the value it had after
            ' EmptyGlobalVariables.
            If Rb_EntireContents.Checked = True Then
                gReSecFld = "EntireMatch"
            ElseIf Rb_CellMatch.Checked = True Then
                gReSecFld = "Contains"

            End If
            Try
                ' Collects checked field names in list order. For example, items A, B, C with B
                ' and C checked give {"B","C"}.
                gRESelFld_ToDis = New ArrayList
                For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                    If Lst_SelInputFld.GetItemChecked(i) Then

                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                    End If
                Next
                ' With no fields chosen, the cursor is reset, DialogResult None keeps the dialog
                ' open, and tab 1 is shown so fields can be picked.
                If gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please Select at least one field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    TabControl1.SelectedIndex = 1
                    Exit Sub
                End If
            Catch ex As Exception

            End Try

            Try
                If rad_AND.Checked = True Then
                    gReintFld = " AND "
                ElseIf rad_OR.Checked = True Then
                    gReintFld = " OR "
                End If

                ' gRePeriodType is built as a comma list. If it starts empty and begins is
                ' unchecked, the list opens with a comma: ends plus contains gives
                ' ",EndWith,Contains". Each value is stored before its text is checked.
                If chk_BeginsWith.Checked = True Then
                    gRePeriodType = "BeginWith"
                    gReMinVal = tb_BeginsWith.Text
                    ' A blank or whitespace-only text puts an ErrorProvider icon on the box and
                    ' stops, leaving the form open.
                    If tb_BeginsWith.Text = Nothing Or Len(tb_BeginsWith.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_BeginsWith, "Enter the Character")
                        Exit Sub
                    End If
                End If
                If chk_EndsWith.Checked = True Then
                    gRePeriodType &= ",EndWith"
                    gReMaxVal = tb_EndsWith.Text
                    If tb_EndsWith.Text = Nothing Or Len(tb_EndsWith.Text.Trim()) = 0 Then
                        ErrorProvider1.SetError(tb_EndsWith, "Enter the Character")
                        Exit Sub
                    End If
                End If
                If chk_ContainsWith.Checked = True Then
                    gRePeriodType &= ",Contains"
                    gReIncrVal = tb_ContainsWith.Text
                    If tb_ContainsWith.Text = Nothing Or Len(tb_ContainsWith.Text.Trim) = 0 Then
                        ErrorProvider1.SetError(tb_ContainsWith, "Enter the Character")
                        Exit Sub
                    End If
                End If

                ' vbNullString compares equal to an empty string, so a blank condition counts as
                ' none. Range mode always filters sc_no between the From and To texts as typed.
                ' For example, From 10, To 20 with condition X > 5 gives " WHERE X > 5 AND  sc_no
                ' BETWEEN 10 AND 20".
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

                ' Cp keeps the name of the workbook active at the start, so later steps can return
                ' to it before deleting sheets or after an export error.
                Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                GFName = "CharacterAnalysis"
                ' The audit-log copies are taken after all validation, so they mirror the settings
                ' used for this run.
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReintFld = gReintFld
                ALgRePeriodType = gRePeriodType
                ALgReMinVal = gReMinVal
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgReActualcond = gReActualcond
                ALgReCondtoDisp = gReCondtoDisp

                ' The form closes before the long loop, so later messages appear without it.
                Me.Close()

                Try
                    ' c + 1 numbers workbooks from 1 in new file names.
                    For c = 0 To eLambda_WorkbookNames.Count - 1
                        Dim V As String = eLambda_WorkbookNames(c).ToString

                        Try

                            ' If activation fails, this workbook is skipped.
                            Globals.ThisAddIn.Application.Windows(V).Activate()
                        Catch ex As Exception
                            Continue For
                        End Try
                        s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                        Dim sh As Object

                        Dim sAL As New ArrayList()
                        ' Sheet names are gathered first so that only listed worksheets present in
                        ' this workbook are processed. ArrayList.Contains uses Equals, so this
                        ' match is case-sensitive despite Option Compare Text.
                        Try
                            For Each sh In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                                sAL.Add(sh.Name)

                            Next
                        Catch ex As Exception

                        End Try

                        Dim Z As Integer
                        For Z = 0 To eLambda_WorksheetNames.Count - 1
                            Dim W As String = eLambda_WorksheetNames(Z).ToString
                            If sAL.Contains(W) = True Then

                                WINCER_PF.processThread.Show("Loading """ & W & """ Results...Please Wait")
                                ' tabname is the sheet name with a trailing dollar sign, so Sales
                                ' becomes Sales$.
                                tabname = W & "$"
                                Dim frmNav As New FrmNavigate()
                                STartProgressBar()
                                With frmNav

                                    ' When Svr_sCAAT_Active is True, the sheet gets only the
                                    ' progress bar and the save below.
                                    If Svr_sCAAT_Active = False Then
                                        ' A False result from FrmResultsEarlyBinding ends the
                                        ' whole run in the Else branch below.
                                        If FrmResultsEarlyBinding() Then

                                            ' Exit Try leaves the Try that wraps the workbook
                                            ' loop. All remaining sheets and workbooks are
                                            ' skipped, and execution resumes where alerts and
                                            ' screen updating are restored.
                                            If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                                Me.Close()
                                                Exit Try
                                            Else
                                                ' Results are read from the first table of cDs. An
                                                ' empty table only ends the progress bar and shows a
                                                ' message, and the sheet is still saved below.
                                                If cDs.Tables(0).Rows.Count = 0 Then
                                                    EndProgressBar()
                                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Else

                                                    If Rb_ExcelSheet.Checked = True Then

                                                        ' The classify lists are cleared for each sheet
                                                        ' before LoadClassify and ExportToExcel run, so
                                                        ' entries from an earlier sheet are not reused.
                                                        ' Alerts and screen updating stay off until the
                                                        ' method ends or a binding error occurs.
                                                        AryClassifyFld.Clear()
                                                        AryClassifyDel.Clear()


                                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                                        frmNav.LoadClassify()
                                                        frmNav.ExportToExcel()
                                                        'now Split by Classify
                                                        Try
                                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                                Dim WBfp As String = ExcelSheetLoc_WBLocation
                                                                ' For example, sheet Sales in the second listed
                                                                ' workbook with name Out.xlsx gives
                                                                ' Sales_2_Out.xlsx.
                                                                NewFileName = W & "_" & (c + 1) & "_" & ExcelSheetLoc_WBName
                                                                Dim num As Integer = 0

                                                                num = AryClassifyFld.Count
                                                                ' Only one or two classify sheets are copied; with any
                                                                ' other count nothing is copied or saved.
                                                                Select Case num
                                                                    Case 1

                                                                        ' Copying a sheet array with no destination makes
                                                                        ' Excel create a new workbook, which becomes active;
                                                                        ' SaveAs below then writes that workbook.
                                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0)}).Select()
                                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0)}).Copy()

                                                                    Case 2
                                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1)}).Select()
                                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld.Item(0), AryClassifyFld.Item(1)}).Copy()

                                                                    Case Else
                                                                        ' This Exit Try leaves only the inner Try. It skips
                                                                        ' ChDir and SaveAs and goes on to the deletion
                                                                        ' block.
                                                                        Exit Try
                                                                End Select

                                                                ChDir(WBfp)

                                                                ' The location is joined to the file name with no
                                                                ' separator, so it must already end with one.
                                                                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(WBfp & NewFileName, Excel.XlFileFormat.xlOpenXMLWorkbook)

                                                            End If
                                                        Catch ex As Exception
                                                            ' On a copy or save error, the source workbook is
                                                            ' reactivated and Continue For moves to the next
                                                            ' worksheet name. The progress-bar end and save for
                                                            ' this sheet are skipped.
                                                            EndProgressBar()
                                                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                                            Continue For

                                                        End Try
                                                        Try
                                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                                ' The source workbook is reactivated so that the
                                                                ' AryClassifyDel sheets are deleted from it, not
                                                                ' from the new copy. DisplayAlerts False suppresses
                                                                ' Excel's delete confirmation.
                                                                Globals.ThisAddIn.Application.Workbooks(Cp).Activate()

                                                                For i As Integer = 0 To AryClassifyDel.Count - 1
                                                                    Dim sname As String = Nothing
                                                                    sname = AryClassifyDel(i).ToString
                                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                                    Globals.ThisAddIn.Application.Sheets(sname).Delete()

                                                                Next

                                                                ' The new workbook is made active again so the pivot
                                                                ' step and the saves below act on it. If it was
                                                                ' never created, the empty Catch lets the run
                                                                ' continue.
                                                                Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()

                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                        'To create pivot report
                                                        If Chk_3DReports.Checked = True Then
                                                            ' With 3D reports checked, EmpCol and then
                                                            ' PivotTableMacro run on the active workbook, which
                                                            ' is saved straight after.
                                                            EmpCol()
                                                            PivotTableMacro()
                                                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                                                        End If
                                                    End If

                                                End If
                                            End If

                                        Else
                                            ' WINCER_Err_Msg is shown and the method returns at
                                            ' once, leaving the remaining sheets and workbooks
                                            ' unprocessed.
                                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            EndProgressBar()
                                            ' An earlier sheet may have turned these off.
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Exit Sub
                                        End If


                                    End If
                                End With
                            End If
                            ' Every listed worksheet name, matched or not, ends the progress bar
                            ' and saves whichever workbook is active.
                            EndProgressBar()
                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                        Next
                        ' After all sheet names, the active workbook is saved once more before
                        ' moving to the next workbook.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Next
                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try

            ' Reached both after normal completion and after an Exit Try out of the workbook loop.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub
    ''' <summary>
    ''' Appends SQL LIKE fragments for the selected column: begins and ends go to gReMinVal,
    ''' contains goes to gReMaxVal. Repeated clicks add more conditions, and doubled apostrophes
    ''' keep each text inside its quoted literal.
    ''' </summary>
    Private Sub Btn_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Add.Click
        If rad_AND.Checked = True Then
            ' gReintFld joins the begins and ends patterns. If neither radio button is checked, it
            ' keeps its earlier value.
            gReintFld = " And "
        ElseIf rad_OR.Checked = True Then
            gReintFld = " Or "
        End If
        Try


            ' For example, column Name with begins A, ends z and AND gives "[Name] like 'A%'  And
            ' [Name] like '%z' Or ". The trailing Or is left for the next added condition.
            If chk_BeginsWith.Checked = True And chk_EndsWith.Checked = True Then
                gReMinVal = gReMinVal & "[" & cmb_AmountColumn.SelectedItem.ToString() & "] like '" & Replace(Trim(tb_BeginsWith.Text), "'", "''") & "%' " & gReintFld & "[" & cmb_AmountColumn.SelectedItem.ToString() & "] like '%" & Replace(Trim(tb_EndsWith.Text), "'", "''") & "' Or "
            ElseIf chk_BeginsWith.Checked = True Then
                ' A single begins or ends fragment ends with the connector instead, for example
                ' "[Name] like 'A%'  And ".
                gReMinVal = gReMinVal & "[" & cmb_AmountColumn.SelectedItem.ToString() & "] like '" & Replace(Trim(tb_BeginsWith.Text), "'", "''") & "%' " & gReintFld & ""
            ElseIf chk_EndsWith.Checked = True Then
                gReMinVal = gReMinVal & "[" & cmb_AmountColumn.SelectedItem.ToString() & "] like '%" & Replace(Trim(tb_EndsWith.Text), "'", "''") & "' " & gReintFld & ""
            End If
            If chk_ContainsWith.Checked = True Then
                ' Entire contents matches the text anywhere ('%x%'). Cell match ORs a starts-with
                ' and an ends-with pattern: x gives "[Name] like 'x%' Or [Name] like '%x'".
                If Rb_EntireContents.Checked = True Then
                    gReMaxVal = gReMaxVal & "[" & cmb_AmountColumn.SelectedItem.ToString() & "] like '%" & Replace(Trim(tb_ContainsWith.Text), "'", "''") & "%' "
                ElseIf Rb_CellMatch.Checked = True Then
                    gReMaxVal = gReMaxVal & "[" & cmb_AmountColumn.SelectedItem.ToString() & "] like '" & Replace(Trim(tb_ContainsWith.Text), "'", "''") & "%' Or [" & cmb_AmountColumn.SelectedItem.ToString() & "] like '%" & Replace(Trim(tb_ContainsWith.Text), "'", "''") & "'"
                End If

            End If
        Catch ex As Exception

        End Try
        ' gReIncrVal records one label per click: " With " when begins or ends is checked,
        ' otherwise " Contains ".
        If chk_BeginsWith.Checked = True Or chk_EndsWith.Checked = True Then
            gReIncrVal &= " With "
        ElseIf chk_ContainsWith.Checked = True Then
            gReIncrVal &= " Contains "
        End If
        ' Only the text boxes are cleared for the next condition; the checkboxes, radio buttons
        ' and selected column keep their state.
        MessageBox.Show("Condition added successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        tb_BeginsWith.Text = ""
        tb_EndsWith.Text = ""
        tb_ContainsWith.Text = ""
    End Sub

End Class

' Reads the Number Analysis dialog's choices into shared global variables, builds a filter on the
' chosen amount column, and then runs the analysis over each listed worksheet of each listed open
' workbook. The rounded-transaction path builds gReSecFld from the checked values, joined by AND
' or OR. The mixed-transaction path instead stores digit patterns in gReMinVal, gReMaxVal,
' gReRngFrom and gReRngTo. The row condition goes to gReActualcond, and the values are copied into
' the AL-prefixed audit-log globals before the form closes. For each matched sheet, the sheet name
' goes into tabname and FrmResultsEarlyBinding is called; its cDs rows are then exported through a
' FrmNavigate instance. Option Compare Text makes every string = and <> test in this file
' case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Frm_NumberAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub eLambda_QueryNumeric_Function()
        EmptyGlobalVariables()

        Dim secFld As String = Nothing
        Dim intFld As String = Nothing
        Dim periodType As String = Nothing

        ' Save-location checks apply only to Excel output into a new workbook. The location is
        ' checked before the name, and comparing a String to Nothing is also true for an empty
        ' string.
        If Rb_ExcelSheet.Checked = True Then
            If ExcelSheetLoc_NewWB = "New_WB" Then
                If ExcelSheetLoc_WBLocation = Nothing Then
                    MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                ElseIf ExcelSheetLoc_WBName = Nothing Then
                    MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If
            End If
        End If

        gReFirstFld = cbo_AmountColumn.SelectedItem.ToString
        ' The checked entries become the display field list. Any exception while reading the list
        ' is swallowed, and processing continues with whatever was collected.
        Try
            gRESelFld_ToDis = New ArrayList
            For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                If Lst_SelInputFld.GetItemChecked(i) = True Then
                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items.Item(i).ToString)
                End If
            Next i
            If gRESelFld_ToDis.Count = 0 Then
                ' Setting DialogResult to None keeps the dialog open, and the user is returned to
                ' the tab at index 1 to pick fields.
                Call MessageBox.Show("Please Select at least one field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = DialogResult.None
                TabControl1.SelectedIndex = 1
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        ' If neither option is checked, gReintFld keeps its earlier value and the terms below are
        ' joined with it.
        If Opt_AND.Checked = True Then
            intFld = "AND"
            gReintFld = "AND"
        ElseIf Opt_OR.Checked = True Then
            intFld = "OR"
            gReintFld = "OR"
        End If

        If Opt_RoundedTrans.Checked = True Then
            gRePeriodType = "Rounded Transaction"
        ElseIf Opt_MixedTrans.Checked = True Then
            gRePeriodType = "Mixed Transaction"
        End If


        ' Remembers the workbook that was active at the start, so it can be reactivated after
        ' sheets are copied into a new workbook.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If gRePeriodType = "Rounded Transaction" Then
            If chk_IdentifyRoundedNum.Checked = True Or chk_Identify999Transactions.Checked = True _
                Or chk_Identify0Transactions.Checked = True Or chk_Identify_OtherTransactions.Checked = True _
                Or chk_IdentifyBlankTransactions.Checked = True Then
            Else
                MessageBox.Show("Please select at least one transaction type.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub

            End If
            ' Each checked button adds an "= value OR " term. Those terms are then re-joined with
            ' the user's connector. Example: 100 checked with OR gives "[Amt] = 100 OR " plus
            ' "OR"; TrimEnd of R and then O leaves "[Amt] = 100 OR ".
            If chk_IdentifyRoundedNum.Checked = True Then
                If rbtn_10.Checked = True Then
                    secFld = secFld & "[" & gReFirstFld & "] = 10 OR "
                End If
                If rbtn_100.Checked = True Then
                    secFld = secFld & "[" & gReFirstFld & "] = 100 OR "

                End If
                If rbtn_1000.Checked = True Then
                    secFld = secFld & "[" & gReFirstFld & "] = 1000 OR "

                End If
                If rbtn_10000.Checked = True Then
                    secFld = secFld & "[" & gReFirstFld & "] = 10000 OR "

                End If
                If rbtn_100000.Checked = True Then
                    secFld = secFld & "[" & gReFirstFld & "] = 100000 OR "

                End If
                If rbtn_1000000.Checked = True Then
                    secFld = secFld & "[" & gReFirstFld & "] = 1000000 OR "

                End If
                secFld = secFld & gReintFld
                secFld = secFld.TrimEnd("R"c)
                secFld = secFld.TrimEnd("O"c)
                ' With AND, "[Amt] = 100 OR AND" has its last six characters " OR AND" minus the
                ' leading space removed, and "AND " is added, giving "[Amt] = 100 AND ". If no
                ' button was checked, the string is just "AND" and becomes Nothing.
                If gReintFld = "AND" Then secFld = If(secFld = "AND", Nothing, Strings.Left(secFld, Len(secFld) - 6) & "AND ")
            End If

            ' Each further term carries the connector and a space after it, so the next term can
            ' be appended directly.
            If chk_Identify999Transactions.Checked = True Then
                secFld = secFld & "[" & gReFirstFld & "] = 999 " & gReintFld & " "
            End If

            If chk_Identify0Transactions.Checked = True Then
                secFld = secFld & "[" & gReFirstFld & "] = 0 " & gReintFld & " "
            End If

            If chk_IdentifyBlankTransactions.Checked = True Then
                secFld = secFld & "[" & gReFirstFld & "] is NULL " & gReintFld & " "
            End If


            If chk_Identify_OtherTransactions.Checked = True Then
                ' The typed value is checked for blank before use. It is then placed into the
                ' expression as typed, without numeric conversion.
                If CStr(txt_OtherRoundedNumber.Text) = Nothing Or Len(txt_OtherRoundedNumber.Text.Trim) = 0 Then
                    MessageBox.Show("Please enter other transaction value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If
                secFld = secFld & "[" & gReFirstFld & "] = " & CStr(txt_OtherRoundedNumber.Text) & " " & gReintFld & " "

            End If
            gReSecFld = secFld
        ElseIf gRePeriodType = "Mixed Transaction" Then

            ' In Contains mode, the count from each NumericUpDown is stored with a prefix, such as
            ' "BeginWith,3". The digit to match is stored separately in gReRngFrom or gReRngTo.
            If Me.Rb_Contains.Checked = True Then
                If chk_Begin9.Checked = True Then
                    gReMinVal = "BeginWith,"
                    gReMinVal = gReMinVal & NumericUpDown1.Text
                    gReRngFrom = NumericUpDownBegin.Text
                End If
                If chk_End9.Checked = True Then
                    gReMaxVal = "EndWith,"
                    gReMaxVal = gReMaxVal & NumericUpDown2.Text
                    gReRngTo = NumericUpDownEndswith.Text
                End If
            ElseIf Me.Rb_EntireContents.Checked = True Then
                ' In EntireMatch mode, the digit is repeated as many times as the count says.
                ' Example: count 3 and digit 9 give "999". A count outside 1 to 9 leaves
                ' gReRngFrom unchanged, and a text that CDbl cannot convert is ignored.
                gReMinVal1 = "EntireMatch"

                Try
                    If CDbl(NumericUpDown1.Text) = 1 Then
                        gReRngFrom = NumericUpDownBegin.Text
                    ElseIf CDbl(NumericUpDown1.Text) = 2 Then
                        gReRngFrom = NumericUpDownBegin.Text & NumericUpDownBegin.Text
                    ElseIf CDbl(NumericUpDown1.Text) = 3 Then
                        gReRngFrom = NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text
                    ElseIf CDbl(NumericUpDown1.Text) = 4 Then
                        gReRngFrom = NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text
                    ElseIf CDbl(NumericUpDown1.Text) = 5 Then
                        gReRngFrom = NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text
                    ElseIf CDbl(NumericUpDown1.Text) = 6 Then
                        gReRngFrom = NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text
                    ElseIf CDbl(NumericUpDown1.Text) = 7 Then
                        gReRngFrom = NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text
                    ElseIf CDbl(NumericUpDown1.Text) = 8 Then
                        gReRngFrom = NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text
                    ElseIf CDbl(NumericUpDown1.Text) = 9 Then
                        gReRngFrom = NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text & NumericUpDownBegin.Text
                    End If

                Catch ex As Exception
                End Try

                ' The same repetition applies to the ending pattern, using NumericUpDown2 as the
                ' count and NumericUpDownEndswith as the digit.
                Try
                    If CDbl(NumericUpDown2.Text) = 1 Then
                        gReRngTo = NumericUpDownEndswith.Text
                    ElseIf CDbl(NumericUpDown2.Text) = 2 Then
                        gReRngTo = NumericUpDownEndswith.Text & NumericUpDownEndswith.Text
                    ElseIf CDbl(NumericUpDown2.Text) = 3 Then
                        gReRngTo = NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text
                    ElseIf CDbl(NumericUpDown2.Text) = 4 Then
                        gReRngTo = NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text
                    ElseIf CDbl(NumericUpDown2.Text) = 5 Then
                        gReRngTo = NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text
                    ElseIf CDbl(NumericUpDown2.Text) = 6 Then
                        gReRngTo = NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text
                    ElseIf CDbl(NumericUpDown2.Text) = 7 Then
                        gReRngTo = NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text
                    ElseIf CDbl(NumericUpDown2.Text) = 8 Then
                        gReRngTo = NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text
                    ElseIf CDbl(NumericUpDown2.Text) = 9 Then
                        gReRngTo = NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text & NumericUpDownEndswith.Text
                    End If
                Catch ex As Exception
                End Try
            End If
        End If

        ' Four cases build the WHERE clause. With OptAll, the typed condition is used alone or
        ' omitted. With OptRange, sc_no BETWEEN txtFrom AND txtTo is added after any typed
        ' condition. If neither option is checked, both globals keep their earlier values.
        If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
            gReCondtoDisp = Nothing
            gReActualcond = Nothing
        ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = " WHERE " & Trim(txtCondition.Text)
        ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = " WHERE  sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
        ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
            gReCondtoDisp = Trim(txtCondition.Text)
            gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no" & " BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
        End If


        ' The AL-prefixed copies are filled from the values set above, for the audit log and
        ' screenshot.
        GFName = "NumberAnalysis"
        'Populate Parameters for AuditLog / Screenshot - Start
        EmptyAuditLogVariables()
        ALgReFirstFld = gReFirstFld
        ALgReSecFld = gReSecFld
        ALgRePeriodType = gRePeriodType
        ALgReintFld = gReintFld
        ALgReMinVal = gReMinVal
        ALgReMaxVal = gReMaxVal
        gReMinVal1 = gReMinVal1
        ALgReRngFrom = gReRngFrom
        ALgReRngTo = gReRngTo
        ALgReActualcond = gReActualcond
        ALgReCondtoDisp = gReCondtoDisp
        'Populate Parameters for AuditLog / Screenshot - End
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Me.Close()
        Try
            ' A workbook whose window cannot be activated is skipped. Every later call relies on
            ' ActiveWorkbook being the workbook named in this pass.
            For wbIdx As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim eLambda_WBName As String = eLambda_WorkbookNames(wbIdx).ToString
                Try
                    ' If the window can't be activated, this workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(eLambda_WBName).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim eLambda_ActiveWBSheetName As New ArrayList

                ' The sheet names of the active workbook are gathered, so that listed worksheets
                ' missing from this workbook can be skipped.
                Try
                    For Each ws As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        eLambda_ActiveWBSheetName.Add(ws.Name)
                    Next
                Catch ex As Exception
                End Try

                For K As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim eLambda_WssName As String = eLambda_WorksheetNames(K).ToString
                    ' A missing sheet jumps to goTo2. That path still ends the progress bar and
                    ' saves the active workbook.
                    If eLambda_ActiveWBSheetName.Contains(eLambda_WssName) Then
                    Else
                        GoTo goTo2
                    End If
                    WINCER_PF.processThread.Show("Loading """ & eLambda_WssName & """ Results...Please Wait")
                    ' The sheet name is passed through the shared tabname global with a "$"
                    ' suffix, before FrmResultsEarlyBinding is called.
                    tabname = eLambda_WssName & "$"
                    ' A new FrmNavigate is created for each sheet. LoadClassify and ExportToExcel
                    ' are called on it through the With block.
                    Dim navForm As New FrmNavigate
                    STartProgressBar()
                    With navForm
                        ' All processing happens only when Svr_sCAAT_Active is False. Otherwise
                        ' the sheet goes straight to goTo2.
                        If Svr_sCAAT_Active = False Then
                            Dim P As Boolean = FrmResultsEarlyBinding()
                            If P = True Then
                                ' A harmonised sheet jumps to goTo3. This abandons all remaining
                                ' sheets and workbooks, and skips the final EndProgressBar.
                                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                    Me.Close()
                                    GoTo goTo3
                                End If
                                ' An empty result shows a message and goes to goTo1. From there,
                                ' control falls through to goTo2, which still saves the workbook.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                    GoTo goTo1
                                End If
                                If Rb_ExcelSheet.Checked = True Then
                                    ' Both lists are cleared before export, so they hold only the
                                    ' sheets from this export: AryClassifyFld for the sheets to
                                    ' copy, AryClassifyDel for the sheets to delete.
                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()
                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                    Globals.ThisAddIn.Application.ScreenUpdating = False
                                    .LoadClassify()
                                    .ExportToExcel()
                                    Try
                                        If ExcelSheetLoc_NewWB = "New_WB" Then
                                            Dim NewPath As String
                                            NewPath = ExcelSheetLoc_WBLocation
                                            ' The file name joins the sheet name, the 1-based
                                            ' workbook position and the user's name. Example:
                                            ' sheet "Sales" in the second workbook with name
                                            ' "Out.xlsx" gives "Sales_2_Out.xlsx".
                                            NewFileName = eLambda_WssName & "_" & (wbIdx + 1) & "_" & ExcelSheetLoc_WBName
                                            Dim fldnme As Integer = 0
                                            fldnme = AryClassifyFld.Count()
                                            ' Sheets(...).Copy with no destination creates a new
                                            ' workbook and makes it active. Only one or two
                                            ' classified sheets are handled; other counts copy
                                            ' nothing.
                                            Select Case fldnme
                                                Case 1
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0)}).Copy()
                                                Case 2
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Select()   'Select multiple sheets before SaveAs workbook to new file
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryClassifyFld(0), AryClassifyFld(1)}).Copy()

                                            End Select
                                            ' NewPath is joined directly to the file name, so it
                                            ' must already end with a path separator.
                                            ChDir(NewPath)
                                            Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(NewPath & NewFileName, FileFormat:=Excel.XlFileFormat.xlOpenXMLWorkbook)    'Creating new workbook with selected sheet
                                        End If
                                    Catch ex As Exception
                                        ' If the copy or save fails, the source workbook is
                                        ' reactivated and goTo1 skips the sheet deletion and the
                                        ' 3D reports.
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                        Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                        GoTo goTo1
                                    End Try
                                    Try
                                        If ExcelSheetLoc_NewWB = "New_WB" Then         'Delete sheets from main workbooks
                                            ' The source workbook is activated again because the
                                            ' new copy is now active. The exported sheets are then
                                            ' deleted from the source with alerts off, so Excel
                                            ' shows no confirmation prompt, and the new workbook
                                            ' is reactivated by name. Errors here are ignored.
                                            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
                                            For Classpathcnt As Integer = 0 To AryClassifyDel.Count - 1
                                                Dim Resh As String = Nothing
                                                Resh = AryClassifyDel(Classpathcnt).ToString
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(Resh).Delete()
                                            Next
                                            Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    ' The pivot reports are built in whichever workbook is active,
                                    ' which is the new one after a successful split. That workbook
                                    ' is then saved.
                                    If Chk_3DReports.Checked = True Then
                                        EmpCol()
                                        PivotTableMacro()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                    End If
                                End If
goTo1:
                            Else
                                ' A False result from FrmResultsEarlyBinding shows the stored
                                ' WINCER_Err_Msg and skips this sheet.
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                                EndProgressBar()
                                GoTo goTo2
                            End If
                        End If
                    End With
goTo2:
                    EndProgressBar()
                    ' The active workbook is saved after each sheet, and again after each workbook
                    ' pass.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next
        Catch ex As Exception
        End Try
        Me.Close()
        EndProgressBar()
goTo3:
        ' Every path that reaches the batch, including the harmonised exit, ends here. Alerts and
        ' screen updating are turned back on. The earlier Exit Sub paths never turned them off.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
End Class

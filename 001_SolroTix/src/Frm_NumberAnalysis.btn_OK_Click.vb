Option Compare Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class Frm_NumberAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub btn_OK_Click(sender As Object, e As EventArgs) Handles btn_OK.Click

        If eLambda_Status = "True" Then
            eLambda_QueryNumeric_Function()
        Else
            EmptyGlobalVariables()
            Dim lstrWhere, lstrand, lstrWhere1 As String
            lstrWhere = Nothing
            lstrand = Nothing
            lstrWhere1 = Nothing
            If Rb_ExcelSheet.Checked = True Then
                If ExcelSheetLoc_NewWB = "New_WB" Then
                    If ExcelSheetLoc_WBLocation = Nothing Then
                        MessageBox.Show("Please Enter/Select Workbook save location.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    ElseIf ExcelSheetLoc_WBName = Nothing Then
                        MessageBox.Show("Please Enter Workbook Name.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                End If
            End If

            gReFirstFld = cbo_AmountColumn.SelectedItem.ToString()
            Try
                gRESelFld_ToDis = New ArrayList
                For chl = 0 To Lst_SelInputFld.Items.Count() - 1
                    If Lst_SelInputFld.GetItemChecked(chl) Then
                        gRESelFld_ToDis.Add(Lst_SelInputFld.Items(chl).ToString())
                    End If
                Next
                If gRESelFld_ToDis.Count = 0 Then
                    MessageBox.Show("Please Select at least one field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    DialogResult = DialogResult.None
                    TabControl1.SelectedIndex = 1
                    Exit Sub
                End If
            Catch ex As Exception

            End Try


            If Opt_AND.Checked = True Then
                lstrand = "AND"
                gReintFld = "AND"
            ElseIf Opt_OR.Checked = True Then
                lstrand = "OR"
                gReintFld = "OR"
            End If

            If Opt_RoundedTrans.Checked = True Then
                gRePeriodType = "Rounded Transaction"
            ElseIf Opt_MixedTrans.Checked = True Then
                gRePeriodType = "Mixed Transaction"
            End If

            Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            If gRePeriodType = "Rounded Transaction" Then
                Dim chk_passed As Boolean
                If chk_IdentifyRoundedNum.Checked = True Or chk_Identify999Transactions.Checked = True Or chk_Identify0Transactions.Checked = True Or chk_Identify_OtherTransactions.Checked = True Or chk_IdentifyBlankTransactions.Checked = True Then
                    chk_passed = True
                Else
                    chk_passed = False
                    MessageBox.Show("Please select at least one transaction type.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                If chk_IdentifyRoundedNum.Checked = True Then
                    If rbtn_10.Checked = True Then
                        lstrWhere = lstrWhere + "[" & gReFirstFld & "] = 10 OR "
                    End If
                    If rbtn_100.Checked = True Then
                        lstrWhere = lstrWhere + "[" & gReFirstFld & "] = 100 OR "
                    End If
                    If rbtn_1000.Checked = True Then
                        lstrWhere = lstrWhere + "[" & gReFirstFld & "] = 1000 OR "
                    End If
                    If rbtn_10000.Checked = True Then
                        lstrWhere = lstrWhere + "[" & gReFirstFld & "] = 10000 OR "
                    End If
                    If rbtn_100000.Checked = True Then
                        lstrWhere = lstrWhere + "[" & gReFirstFld & "] = 100000 OR "
                    End If
                    If rbtn_1000000.Checked = True Then
                        lstrWhere = lstrWhere + "[" & gReFirstFld & "] = 1000000 OR "
                    End If
                    lstrWhere = lstrWhere + gReintFld
                    lstrWhere = lstrWhere.TrimEnd("R")
                    lstrWhere = lstrWhere.TrimEnd("O")
                    If gReintFld = "AND" Then lstrWhere = If(lstrWhere = "AND", Nothing, Strings.Left(lstrWhere, Len(lstrWhere) - 6) & "AND ")
                End If
                If chk_Identify999Transactions.Checked = True Then
                    lstrWhere = lstrWhere + "[" & gReFirstFld & "] = 999 " & gReintFld & " "
                End If
                If chk_Identify0Transactions.Checked = True Then
                    lstrWhere = lstrWhere + "[" & gReFirstFld & "] = 0 " & gReintFld & " "
                End If
                If chk_IdentifyBlankTransactions.Checked = True Then
                    lstrWhere = lstrWhere + "[" & gReFirstFld & "] is NULL " & gReintFld & " "
                End If
                If chk_Identify_OtherTransactions.Checked = True Then
                    If txt_OtherRoundedNumber.Text = Nothing Or Len(txt_OtherRoundedNumber.Text.Trim()) = 0 Then
                        MessageBox.Show("Please enter other transaction value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        chk_passed = False
                        Return
                    Else
                        lstrWhere = lstrWhere + "[" & gReFirstFld & "] = " & txt_OtherRoundedNumber.Text & " " & gReintFld & " "
                        chk_passed = True
                    End If
                End If


                gReSecFld = lstrWhere

            ElseIf gRePeriodType = "Mixed Transaction" Then
                If Rb_Contains.Checked = True Then
                    If chk_Begin9.Checked = True Then
                        gReMinVal = "BeginWith,"
                        gReMinVal = gReMinVal + NumericUpDown1.Text
                        gReRngFrom = NumericUpDownBegin.Text
                    End If

                    If chk_End9.Checked = True Then
                        gReMaxVal = "EndWith,"
                        gReMaxVal = gReMaxVal + NumericUpDown2.Text
                        gReRngTo = NumericUpDownEndswith.Text
                    End If
                ElseIf Rb_EntireContents.Checked = True Then
                    gReMinVal1 = "EntireMatch"
                    Try
                        If NumericUpDown1.Text = 1 Then
                            gReRngFrom = NumericUpDownBegin.Text
                        ElseIf NumericUpDown1.Text = 2 Then
                            gReRngFrom = NumericUpDownBegin.Text + NumericUpDownBegin.Text
                        ElseIf NumericUpDown1.Text = 3 Then
                            gReRngFrom = NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text
                        ElseIf NumericUpDown1.Text = 4 Then
                            gReRngFrom = NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text
                        ElseIf NumericUpDown1.Text = 5 Then
                            gReRngFrom = NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text
                        ElseIf NumericUpDown1.Text = 6 Then
                            gReRngFrom = NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text
                        ElseIf NumericUpDown1.Text = 7 Then
                            gReRngFrom = NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text
                        ElseIf NumericUpDown1.Text = 8 Then
                            gReRngFrom = NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text
                        ElseIf NumericUpDown1.Text = 9 Then
                            gReRngFrom = NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text + NumericUpDownBegin.Text
                        End If

                    Catch ex As Exception

                    End Try

                    Try
                        If NumericUpDown2.Text = 1 Then
                            gReRngTo = NumericUpDownEndswith.Text
                        ElseIf NumericUpDown2.Text = 2 Then
                            gReRngTo = NumericUpDownEndswith.Text + NumericUpDownEndswith.Text
                        ElseIf NumericUpDown2.Text = 3 Then
                            gReRngTo = NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text
                        ElseIf NumericUpDown2.Text = 4 Then
                            gReRngTo = NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text
                        ElseIf NumericUpDown2.Text = 5 Then
                            gReRngTo = NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text
                        ElseIf NumericUpDown2.Text = 6 Then
                            gReRngTo = NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text
                        ElseIf NumericUpDown2.Text = 7 Then
                            gReRngTo = NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text
                        ElseIf NumericUpDown2.Text = 8 Then
                            gReRngTo = NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text
                        ElseIf NumericUpDown2.Text = 9 Then
                            gReRngTo = NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text + NumericUpDownEndswith.Text
                        End If
                    Catch ex As Exception
                    End Try

                End If
            End If

            Try
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try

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

            With Globals.ThisAddIn
                .Application.DisplayAlerts = False
                .Application.ScreenUpdating = False
            End With
            GFName = "NumberAnalysis"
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

            Close()

            Try
                If Sampling_Status = True Then
                    If eCTemp = "Yes" Then
                        temp_GFunName = "Query- Numeric"
                        Call AddTo_TemplateLog(1)
                    Else
                        Dim frm2 As New FrmNavigate

                        Call STartProgressBar()
                        With frm2
                            If Not Svr_sCAAT_Active = True Then
                                If FrmResultsEarlyBinding() Then


                                    If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                        Close()
                                        GoTo AddtoLog
                                    End If

                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        Call EndProgressBar()
                                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        With Globals.ThisAddIn
                                            .Application.DisplayAlerts = True
                                            .Application.ScreenUpdating = True
                                        End With
                                        Exit Sub
                                    ElseIf Rb_ExcelSheet.Checked = True Then
                                        AryClassifyFld.Clear()
                                        AryClassifyDel.Clear()
                                        With Globals.ThisAddIn
                                            .Application.DisplayAlerts = False
                                            .Application.ScreenUpdating = False
                                        End With
                                        frm2.LoadClassify()
                                        frm2.ExportToExcel()

                                        Try
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Dim ExcelLocation As String = ExcelSheetLoc_WBLocation
                                                NewFileName = ExcelSheetLoc_WBName
                                                Dim i As Integer = 0
                                                i = AryClassifyFld.Count

                                                Select Case i
                                                    Case 1
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CType(AryClassifyFld.Item(0), String)}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CType(AryClassifyFld.Item(0), String)}).Copy()
                                                    Case 2
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CType(AryClassifyFld.Item(0), String), CType(AryClassifyFld.Item(1), String)}).Select()
                                                        Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CType(AryClassifyFld.Item(0), String), CType(AryClassifyFld.Item(1), String)}).Copy()

                                                End Select
                                                ChDir(ExcelLocation)
                                                CType(Globals.ThisAddIn.Application.ActiveWorkbook,
                                                    Excel._Workbook).SaveAs(ExcelLocation & NewFileName,
                                                    Excel.XlFileFormat.xlOpenXMLWorkbook,
                                                    Missing.Value, Missing.Value, Missing.Value,
                                                    False, Excel.XlSaveAsAccessMode.xlNoChange,
                                                    Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
                                            End If
                                        Catch ex As Exception
                                            Call EndProgressBar()
                                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            GoTo AddtoLog
                                        End Try
                                        Try
                                            If ExcelSheetLoc_NewWB = "New_WB" Then
                                                Globals.ThisAddIn.Application.Workbooks.Item(Cp).Activate()

                                                Dim i As Integer = 0
                                                For i = 0 To AryClassifyDel.Count - 1
                                                    Dim sheetName As String = Nothing
                                                    sheetName = AryClassifyDel.Item(i).ToString
                                                    Globals.ThisAddIn.Application.DisplayAlerts = False
                                                    Globals.ThisAddIn.Application.Sheets(sheetName).Delete()
                                                Next
                                                Globals.ThisAddIn.Application.Workbooks.Item(NewFileName).Activate()
                                            End If

                                        Catch ex As Exception
                                        End Try
                                        If Chk_3DReports.Checked Then
                                            EmpCol()
                                            PivotTableMacro()
                                            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                        End If

                                        Call EndProgressBar()
                                        With Globals.ThisAddIn
                                            .Application.DisplayAlerts = True
                                            .Application.ScreenUpdating = True
                                        End With
                                        Exit Sub
                                    End If
                                Else
                                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Call EndProgressBar()
                                    GoTo AddtoLog
                                End If
                                Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                            End If
                            Call EndProgressBar()
                            ExtensionMethods.ExtensionMethods.DoubleBuffered(frm2.DataGridView1, True)
                            .ShowDialog()
                            .Dispose()
                        End With
                    End If
                Else
                    Dim frm2 As New FrmNavigate
                    Call STartProgressBar()
                    With frm2
                        If Not Svr_sCAAT_Active = True Then
                            If FrmResultsEarlyBinding() Then


                                If HarmoniseSheetStatus = "HarmonisedTrue" Then
                                    Close()
                                    GoTo AddtoLog
                                End If

                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    With Globals.ThisAddIn
                                        .Application.DisplayAlerts = True
                                        .Application.ScreenUpdating = True
                                    End With
                                    Exit Sub
                                ElseIf Rb_ExcelSheet.Checked = True Then
                                    AryClassifyFld.Clear()
                                    AryClassifyDel.Clear()
                                    With Globals.ThisAddIn
                                        .Application.DisplayAlerts = False
                                        .Application.ScreenUpdating = False
                                    End With
                                    frm2.LoadClassify()
                                    frm2.ExportToExcel()

                                    Try
                                        If ExcelSheetLoc_NewWB = "New_WB" Then
                                            Dim ExcelLocation As String = ExcelSheetLoc_WBLocation
                                            NewFileName = ExcelSheetLoc_WBName
                                            Dim i As Integer = 0
                                            i = AryClassifyFld.Count

                                            Select Case i
                                                Case 1
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CType(AryClassifyFld.Item(0), String)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CType(AryClassifyFld.Item(0), String)}).Copy()
                                                Case 2
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CType(AryClassifyFld.Item(0), String), CType(AryClassifyFld.Item(1), String)}).Select()
                                                    Globals.ThisAddIn.Application.Sheets(AryClassifyFld.Item(0)).Activate()
                                                    Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {CType(AryClassifyFld.Item(0), String), CType(AryClassifyFld.Item(1), String)}).Copy()

                                            End Select
                                            ChDir(ExcelLocation)
                                            CType(Globals.ThisAddIn.Application.ActiveWorkbook,
                                                Excel._Workbook).SaveAs(ExcelLocation & NewFileName,
                                                Excel.XlFileFormat.xlOpenXMLWorkbook,
                                                Missing.Value, Missing.Value, Missing.Value,
                                                False, Excel.XlSaveAsAccessMode.xlNoChange,
                                                Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
                                        End If
                                    Catch ex As Exception
                                        Call EndProgressBar()
                                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GoTo AddtoLog
                                    End Try

                                    Try
                                        If ExcelSheetLoc_NewWB = "New_WB" Then
                                            Globals.ThisAddIn.Application.Workbooks.Item(Cp).Activate()

                                            Dim i As Integer = 0
                                            For i = 0 To AryClassifyDel.Count - 1
                                                Dim sheetName As String = Nothing
                                                sheetName = AryClassifyDel.Item(i).ToString
                                                Globals.ThisAddIn.Application.DisplayAlerts = False
                                                Globals.ThisAddIn.Application.Sheets(sheetName).Delete()
                                            Next
                                            Globals.ThisAddIn.Application.Workbooks.Item(NewFileName).Activate()
                                        End If

                                    Catch ex As Exception
                                    End Try
                                    If Chk_3DReports.Checked Then
                                        EmpCol()
                                        PivotTableMacro()
                                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                                    End If

                                    Call EndProgressBar()
                                    With Globals.ThisAddIn
                                        .Application.DisplayAlerts = True
                                        .Application.ScreenUpdating = True
                                    End With
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Call EndProgressBar()
                                GoTo AddtoLog
                            End If
                            Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                        End If
                        Call EndProgressBar()

                        ExtensionMethods.ExtensionMethods.DoubleBuffered(frm2.DataGridView1, True)
                        .ShowDialog()
                        .Dispose()
                    End With
                End If
            Catch ex As Exception
                Call EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            Me.Close()
            EndProgressBar()
AddtoLog:
            With Globals.ThisAddIn
                .Application.DisplayAlerts = True
                .Application.ScreenUpdating = True
            End With
        End If
    End Sub
End Class

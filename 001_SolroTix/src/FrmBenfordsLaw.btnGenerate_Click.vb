' Handles the Generate click of the Benford's Law form. It checks the options, stores the chosen
' field or fields and digit position in shared variables, then calls FrmResultsEarlyBinding once
' for each checked digit box. When exactly one box is checked, the result opens in a modal
' FrmNavigate grid; when several are checked, the passes run back to back and each result goes
' through Load_to_Excel_Sheet instead. When eCTemp is Yes, each pass only writes a template log
' entry. Afterwards the sheets named in AryBenfordFld can be copied to a new .xlsx workbook, the
' AryBenfordFldDel sheets removed from the source, and an index sheet built. Option Compare Text
' makes every string = test here case-insensitive.
Option Compare Text

Imports System.Security
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods
Imports WINCER_GRD
Imports Wincer_HtmlTextEditor

Partial Public Class FrmBenfordsLaw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The stages run in a fixed order: validation, shared-state setup, one pass per checked box,
    ''' export, sheet deletion, then the index sheet. An Exit Sub at any stage skips every later
    ''' stage, but the outer Finally still runs.
    ''' </summary>
    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click

        ' Given Option Compare Text, "true" or "TRUE" also match. This path returns before alerts
        ' and screen updating are switched off and before the outer Try is entered, so the Finally
        ' does not run for it and there is nothing to restore.
        If eLambda_Status = "True" Then
            eLambda_BenfordsLaw_Function()
            Exit Sub

        End If

        ' Both settings are switched off just before the outer Try, so the Finally that turns them
        ' back on covers every exit after this point, including each Exit Sub inside the nested
        ' Try blocks.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try

        ' gSheetName receives the active workbook's name, not a sheet name. It is used after the
        ' copy to return to the source workbook.
        Dim gSheetName As String
        Dim gReSelFld As String
        Dim gcfRows As Integer
        ' Holds the target folder with a trailing backslash; it is only set when a new workbook is
        ' requested.
        Dim gNewFileLoc As String
        Dim gTotfldCount As String

        Try

            If Rb_NewWorkbook.Checked Then
                ' A workbook name is required only when results go to a new workbook. A blank name
                ' flags the text box through ErrorProvider1 and ends the run before any shared
                ' state is touched.
                If Txt_TempName.Text = "" Then
                    ErrorProvider1.SetError(Txt_TempName, "Please enter workbook name to save this file")
                    Exit Sub
                End If
            End If

        Catch ex As Exception

        End Try

        Try

            ' To continue, at least one of the first, second, third or fourth digit boxes must be
            ' checked.
            If (Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = False _
                           And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = False) Then

                MessageBox.Show("Please select at least one Digit Option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        Catch ex As Exception

        End Try


        ' EmptyGlobalVariables runs before any of the shared values below are assigned for this
        ' run.
        EmptyGlobalVariables()

        gSheetName = Nothing
        gSheetName = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        ' The active sheet's name is added first, so it is index 0 of AryBenfordFld: the sheet
        ' activated and listed first when sheets are copied to a new workbook.
        ActiveSheet = Globals.ThisAddIn.Application.ActiveSheet.Name
        AryBenfordFld.Add(ActiveSheet)

        gcfRows = GlobalVariable1.gCFTotalRows

        ' Single-field mode wraps the combo text in brackets, so Amount becomes [Amount].
        ' Two-field mode stores both selected items as given, without brackets. If either combo
        ' has no selection, SelectedItem is Nothing and ToString throws; that exception leaves the
        ' handler after the Finally runs.
        If Rb_SingleFld.Checked = True Then

            GFName = "Benfords Law"
            gReSelFld = "[" & cboSelectNumericField.Text & "]"
            gReFirstFld = gReSelFld
        ElseIf Rb_Sum2Flds.Checked = True Then
            ' This name lasts only through the first-digit pass. Every other digit branch sets
            ' GFName back to Benfords Law, so with two fields and the first and second digits
            ' checked, the first pass runs as Benfords Law Two and the second as Benfords Law.
            GFName = "Benfords Law Two"
            gReFirstFld = Me.cboSelectNumericField.SelectedItem.ToString
            gReSecFld = Me.Cbo_SecondaryFld.SelectedItem.ToString
        End If


        Me.Cursor = Cursors.WaitCursor

        gTotfldCount = Nothing
        ' gD counts all six boxes, not just the four tested above. For example, first digit plus
        ' first two digits gives gD = 2. That matches none of the single-box branches, so the
        ' combined Else path runs and each pass sends its result to Load_to_Excel_Sheet.
        Dim gD As Integer = 0

        If Chk_FirstDigit.Checked = True Then gD = gD + 1
        If Chk_SecondDigit.Checked = True Then gD = gD + 1
        If Chk_ThirdDigit.Checked = True Then gD = gD + 1
        If Chk_FourthDigit.Checked = True Then gD = gD + 1
        If Chk_FirstTwoDigits.Checked = True Then gD = gD + 1
        If Chk_FirstThreeDigits.Checked = True Then gD = gD + 1

        Try

            ' The list is rebuilt on each click, in Lst_SelInputFld order, from the text of each
            ' checked item, so fields from an earlier click do not carry over.
            gRESelFld_ToDis = New ArrayList

            For gi As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                If Lst_SelInputFld.GetItemChecked(gi) = True Then
                    gRESelFld_ToDis.Add(Lst_SelInputFld.Items(gi).ToString)
                End If
            Next

            ' With no field checked, the form is shown again and Excel's cursor is reset, so the
            ' user can pick a field and click again.
            If GlobalVariable1.gRESelFld_ToDis.Count = 0 Then
                MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Show()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Exit Sub
            End If


        Catch ex As Exception

        End Try


        '*****************************************************************************
        ' CASE1
        '****************************************************************************
        If Chk_FirstDigit.Checked = True And Chk_SecondDigit.Checked = False _
            And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = False _
            And Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = False Then
            ' Each single-box branch tests all six boxes, so at most one of them can match. The
            ' period type is set before the ALg copies so that ALgRePeriodType records this pass's
            ' digit position.
            gRePeriodType = "First"
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ' The second field is copied into ALgReSecFld only in the first-digit passes.
            ALgReSecFld = gReSecFld
            ALgRePeriodType = gRePeriodType

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            ' With eCTemp equal to Yes, the pass only adds a template log entry; no results form
            ' is built, and this form still closes below.
            If eCTemp = "Yes" Then
                temp_GFunName = "Statistics- Benfords Law" : AddTo_TemplateLog(1)
            Else

                Dim FrmRes As FrmNavigate = New FrmNavigate
                STartProgressBar()

                With FrmRes

                    ' A False return shows WINCER_Err_Msg. On True, cDs must hold at least one
                    ' table, and an empty first table ends the run with No Records Found.
                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' This Exit Sub skips Close, so the form stays open and the export
                            ' steps after the branch chain do not run.
                            Exit Sub
                        End If

                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If

                    EndProgressBar()

                    ' The row count of cDs's first table is the value written to the audit log for
                    ' this pass.
                    AddToAuditLog(cDs.Tables(0).Rows.Count)

                    FrmRes.DataGridView1.DoubleBuffered(True)
                    ' ShowDialog blocks until the results window is closed. Dispose then frees it,
                    ' because a form shown modally is not disposed when it closes.
                    .ShowDialog()
                    .Dispose()
                End With

            End If

            ' Close does not end this handler: execution carries on past the branch chain to the
            ' new-workbook, sheet-deletion and index-sheet steps.
            Close()
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            '*****************************************************************************
            ' CASE2
            '****************************************************************************
        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = True _
            And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = False _
            And Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = False Then
            ' Same flow as the first-digit branch, but with period type Second and GFName reset to
            ' Benfords Law. ALgReSecFld is not assigned and no AddToAuditLog call is made.
            gRePeriodType = "Second"
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld

            ALgRePeriodType = gRePeriodType

            GFName = "Benfords Law"

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            If eCTemp = "Yes" Then
                temp_GFunName = "Statistics- Benfords Law" : AddTo_TemplateLog(1)
            Else

                Dim FrmRes As FrmNavigate = New FrmNavigate
                STartProgressBar()
                With FrmRes

                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If

                    EndProgressBar()

                    FrmRes.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()
                End With

            End If

            Close()
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = False _
            And Chk_ThirdDigit.Checked = True And Chk_FourthDigit.Checked = False _
            And Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = False Then
            ' Third digit position; otherwise the same flow as the second-digit branch.
            gRePeriodType = "Third"
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld

            ALgRePeriodType = gRePeriodType

            GFName = "Benfords Law"

            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            If eCTemp = "Yes" Then
                temp_GFunName = "Statistics- Benfords Law" : AddTo_TemplateLog(1)
            Else

                Dim FrmRes As FrmNavigate = New FrmNavigate
                STartProgressBar()
                With FrmRes
                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If

                    EndProgressBar()

                    FrmRes.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()

                End With

            End If

            Close()
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = False _
            And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = True _
            And Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = False Then
            ' Fourth digit position; otherwise the same flow as the second-digit branch.
            gRePeriodType = "Fourth"
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld

            ALgRePeriodType = gRePeriodType

            GFName = "Benfords Law"
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            If eCTemp = "Yes" Then
                temp_GFunName = "Statistics- Benfords Law" : AddTo_TemplateLog(1)
            Else

                Dim FrmRes As FrmNavigate = New FrmNavigate
                STartProgressBar()
                With FrmRes

                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If

                    EndProgressBar()

                    FrmRes.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()
                End With

            End If

            Close()
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = False _
            And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = False _
            And Chk_FirstTwoDigits.Checked = True And Chk_FirstThreeDigits.Checked = False Then
            ' This branch assigns no period type, so ALgRePeriodType copies whatever gRePeriodType
            ' already holds.
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld

            ALgRePeriodType = gRePeriodType

            GFName = "Benfords Law"
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            If eCTemp = "Yes" Then
                temp_GFunName = "Statistics- Benfords Law" : AddTo_TemplateLog(1)
            Else

                Dim FrmRes As FrmNavigate = New FrmNavigate
                STartProgressBar()
                With FrmRes

                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If

                    EndProgressBar()

                    FrmRes.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()
                End With

            End If

            Close()
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = False _
            And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = False _
            And Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = True Then
            ' As in the first-two branch, gRePeriodType is not assigned here, and ALgRePeriodType
            ' copies its current value.
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld

            ALgRePeriodType = gRePeriodType

            GFName = "Benfords Law"
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            If eCTemp = "Yes" Then
                temp_GFunName = "Statistics- Benfords Law" : AddTo_TemplateLog(1)
            Else

                Dim FrmRes As FrmNavigate = New FrmNavigate
                STartProgressBar()
                With FrmRes

                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If

                    EndProgressBar()

                    FrmRes.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()
                End With

            End If
            Close()
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault


        Else

            ' Reached when more than one box is checked. Each checked box gets its own pass, in
            ' the order first, second, third, fourth, first two, first three. A failed or empty
            ' result in any pass exits the handler, which skips the remaining passes and the
            ' export.
            If Chk_FirstDigit.Checked = True Then
                gRePeriodType = "First"
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgReSecFld = gReSecFld
                ALgRePeriodType = gRePeriodType


                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                If eCTemp = "Yes" Then
                    temp_GFunName = "Statistics- Benfords Law" : AddTo_TemplateLog(1)
                Else

                    Dim FrmRes As FrmNavigate = New FrmNavigate
                    STartProgressBar()
                    With FrmRes

                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            ' Load_to_Excel_Sheet runs only after a successful, non-empty result,
                            ' and before the progress bar is ended.
                            If gD <> 1 Then Load_to_Excel_Sheet()
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If

                        EndProgressBar()

                        ' The dialog is used only when gD is 1; otherwise FrmRes is never shown.
                        If gD = 1 Then
                            FrmRes.DataGridView1.DoubleBuffered(True)
                            .ShowDialog()
                            .Dispose()
                        End If

                    End With

                End If

                ' Close is called after every pass, yet the next checked box's pass still runs,
                ' because closing the form does not leave the handler.
                Close()
                Me.Cursor = Cursors.Default
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            End If

            ' GFName is reset here, so in two-field mode only the first-digit pass above ran under
            ' Benfords Law Two.
            If Chk_SecondDigit.Checked = True Then

                gRePeriodType = "Second"

                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld


                ALgRePeriodType = gRePeriodType

                GFName = "Benfords Law"
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                If eCTemp = "Yes" Then
                    temp_GFunName = "Statistics- Benfords Law" : AddTo_TemplateLog(1)
                Else

                    Dim FrmRes As FrmNavigate = New FrmNavigate
                    STartProgressBar()
                    With FrmRes

                        If FrmResultsEarlyBinding() Then

                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If

                            If gD <> 1 Then Load_to_Excel_Sheet()

                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If

                        EndProgressBar()

                        If gD = 1 Then
                            FrmRes.DataGridView1.DoubleBuffered(True)
                            .ShowDialog()
                            .Dispose()
                        End If

                    End With

                End If

                Close()
                Me.Cursor = Cursors.Default
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            End If

            ' Third-digit pass; it follows the same steps as the second-digit pass.
            If Chk_ThirdDigit.Checked = True Then
                gRePeriodType = "Third"
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld

                ALgRePeriodType = gRePeriodType

                GFName = "Benfords Law"
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                If eCTemp = "Yes" Then
                    temp_GFunName = "Statistics- Benfords Law" : AddTo_TemplateLog(1)
                Else

                    Dim FrmRes As FrmNavigate = New FrmNavigate
                    STartProgressBar()
                    With FrmRes

                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            If gD <> 1 Then Load_to_Excel_Sheet()
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If

                        EndProgressBar()

                        If gD = 1 Then
                            FrmRes.DataGridView1.DoubleBuffered(True)
                            .ShowDialog()
                            .Dispose()
                        End If

                    End With

                End If

                Close()
                Me.Cursor = Cursors.Default
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            End If

            ' Fourth-digit pass; it follows the same steps as the second-digit pass.
            If Chk_FourthDigit.Checked = True Then
                gRePeriodType = "Fourth"
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld

                ALgRePeriodType = gRePeriodType

                GFName = "Benfords Law"


                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                If eCTemp = "Yes" Then
                    temp_GFunName = "Statistics- Benfords Law" : AddTo_TemplateLog(1)
                Else

                    Dim FrmRes As FrmNavigate = New FrmNavigate
                    STartProgressBar()
                    With FrmRes

                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            If gD <> 1 Then Load_to_Excel_Sheet()
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If

                        EndProgressBar()

                        If gD = 1 Then
                            FrmRes.DataGridView1.DoubleBuffered(True)
                            .ShowDialog()
                            .Dispose()
                        End If
                    End With

                End If

                Close()
                Me.Cursor = Cursors.Default
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            End If


            ' When first two digits is selected.

            If Chk_FirstTwoDigits.Checked = True Then
                ' gRePeriodType is not set here, so it still holds the value from the last digit
                ' pass that ran. With the fourth and first-two boxes checked, for example, it is
                ' Fourth, and ALgRePeriodType copies that.
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgRePeriodType = gRePeriodType
                GFName = "Benfords Law"

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                If eCTemp = "Yes" Then
                    temp_GFunName = "Statistics- Benfords Law" : AddTo_TemplateLog(1)
                Else

                    Dim FrmRes As FrmNavigate = New FrmNavigate
                    STartProgressBar()
                    With FrmRes

                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            If gD <> 1 Then Load_to_Excel_Sheet()
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If

                        EndProgressBar()

                        If gD = 1 Then
                            FrmRes.DataGridView1.DoubleBuffered(True)
                            .ShowDialog()
                            .Dispose()
                        End If
                    End With

                End If

                Close()
                Me.Cursor = Cursors.Default
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            End If

            ' When first three digits is selected.

            If Chk_FirstThreeDigits.Checked = True Then
                ' Same flow as the first-two pass; gRePeriodType keeps its earlier value here as
                ' well.
                EmptyAuditLogVariables()
                ALgReFirstFld = gReFirstFld
                ALgRePeriodType = gRePeriodType
                GFName = "Benfords Law"

                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                If eCTemp = "Yes" Then
                    temp_GFunName = "Statistics- Benfords Law" : AddTo_TemplateLog(1)
                Else
                    Dim FrmRes As FrmNavigate = New FrmNavigate
                    STartProgressBar()
                    With FrmRes

                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End If
                            If gD <> 1 Then Load_to_Excel_Sheet()
                        Else
                            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            EndProgressBar()
                            Exit Sub
                        End If

                        EndProgressBar()

                        If gD = 1 Then
                            FrmRes.DataGridView1.DoubleBuffered(True)
                            .ShowDialog()
                            .Dispose()
                        End If
                    End With

                End If

                Close()
                Me.Cursor = Cursors.Default
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            End If

        End If

        Try
            ' A new workbook is made only when Rb_NewWorkbook is checked; otherwise results stay
            ' in the source workbook and the copy, save and delete steps do nothing.
            If Rb_NewWorkbook.Checked = True Then
                ' Chr(92) is a backslash, so folder text F and name N give the path F\N.xlsx.
                gNewFileLoc = Me.Txt_ExistingLocation.Text & Chr(92)
                NewFileName = Me.Txt_TempName.Text & ".xlsx"
                Dim gArylenBenfordFld As Integer = 0
                ' AryBenfordFld holds at least the active sheet added at the start, so the count
                ' here is 1 or more.
                gArylenBenfordFld = AryBenfordFld.Count

                ' One to five sheet names are listed one Case a count, more are copied as one array.
                Select Case gArylenBenfordFld

                    Case 1
                        ' The group is selected and its first sheet activated before Copy. Copy
                        ' with no position argument puts the sheets into a new workbook, which
                        ' becomes the active workbook that SaveAs saves below.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0)}).Select()

                        Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0)}).Copy()

                    Case 2
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0),
                                                                    AryBenfordFld(1)}).Select()

                        Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0),
                                                                    AryBenfordFld(1)}).Copy()

                    Case 3
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0),
                                                                    AryBenfordFld(1),
                                                                    AryBenfordFld(2)}).Select()

                        Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0),
                                                                    AryBenfordFld(1),
                                                                    AryBenfordFld(2)}).Copy()

                    Case 4
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0),
                                                                    AryBenfordFld(1),
                                                                    AryBenfordFld(2),
                                                                    AryBenfordFld(3)}).Select()

                        Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0),
                                                                    AryBenfordFld(1),
                                                                    AryBenfordFld(2),
                                                                    AryBenfordFld(3)}).Copy()


                    Case 5
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0),
                                                                    AryBenfordFld(1),
                                                                    AryBenfordFld(2),
                                                                    AryBenfordFld(3),
                                                                    AryBenfordFld(4)}).Select()

                        Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(New String() {AryBenfordFld(0),
                                                                    AryBenfordFld(1),
                                                                    AryBenfordFld(2),
                                                                    AryBenfordFld(3),
                                                                    AryBenfordFld(4)}).Copy()

                    Case Is > 5
                        ' More than five names are passed as a single String array built from the
                        ' whole list.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(AryBenfordFld.ToArray(GetType(String))).Select()
                        Globals.ThisAddIn.Application.Sheets(AryBenfordFld(0)).Activate()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(AryBenfordFld.ToArray(GetType(String))).Copy()
                End Select

                ' The current directory changes to the target folder; SaveAs still receives the
                ' full path.
                ChDir(gNewFileLoc)

                ' xlOpenXMLWorkbook matches the .xlsx extension, and False is the CreateBackup
                ' argument. Because DisplayAlerts is off, an existing file with the same name is
                ' replaced without a prompt.
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(gNewFileLoc + NewFileName,
                                                             Excel.XlFileFormat.xlOpenXMLWorkbook,
                                                              , , , False,
                                                              XlSaveAsAccessMode.xlNoChange, , , , ,)

            End If

        Catch ex As Exception
            ' A failed copy or save leaves the result sheets in the source workbook: the deletes
            ' below are skipped.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try

        Try

            If Rb_NewWorkbook.Checked = True Then
                ' Copy left the new workbook active, so the source is re-activated by the name
                ' saved at the start before its sheets are deleted.
                Globals.ThisAddIn.Application.Workbooks(gSheetName).Activate()
                For it As Integer = 0 To AryBenfordFldDel.Count - 1
                    Dim sheetname As String = Nothing
                    sheetname = AryBenfordFldDel(it).ToString
                    ' Alerts are turned off around each Delete so Excel's delete confirmation does
                    ' not stop the loop; they are turned back on after each sheet.
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.Sheets(sheetname).Delete()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                Next

                ' After SaveAs, NewFileName is the saved workbook's name, so this brings the new
                ' workbook back to the front.
                Globals.ThisAddIn.Application.Workbooks(NewFileName).Activate()
            End If
        Catch ex As Exception

        End Try

        Try
            ' Save acts on whichever workbook is active after eCAAT_IndexSheets. Before that call,
            ' this is the new workbook when one was made and the source workbook otherwise.
            If Chk_IndexSheet.Checked = True Then

                eCAAT_IndexSheets()
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            End If

        Catch ex As Exception

        End Try


        Finally
        ' These are the settings turned off at the start of the run, and the form's wait cursor;
        ' they are set back on every way out of this method.
        Me.Cursor = Cursors.Default
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try

    End Sub

End Class

' Runs a Benford's Law test from an Excel add-in dialog. The load handler fills two field pickers
' from the numeric and money column lists. The Generate handler turns the chosen field mode and
' digit option into shared globals, such as GFName, gReFirstFld and gRePeriodType, which are set
' before FrmResultsEarlyBinding or AddTo_TemplateLog is called. Depending on eCTemp, the request
' is either recorded in the template log or run at once, with rows from cDs shown in a modal
' FrmNavigate grid. Option Compare Text makes string tests such as eCTemp = "Yes" and the "True"
' status checks case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports SolroTix.ExtensionMethods

Partial Public Class Samp_FrmBenfordsLaw
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboSelectNumericField As System.Windows.Forms.ComboBox
    Friend WithEvents Rb_Sum2Flds As System.Windows.Forms.RadioButton
    Friend WithEvents Rb_SingleFld As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cbo_SecondaryFld As System.Windows.Forms.ComboBox
    Friend WithEvents Chk_FirstThreeDigits As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_FirstTwoDigits As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_FourthDigit As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_ThirdDigit As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_SecondDigit As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_FirstDigit As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_QuickTip As System.Windows.Forms.Button

    ''' <summary>
    ''' Name of the worksheet that was active when Generate was clicked.
    ''' </summary>
    Private ActiveSheet As String
    ''' <summary>
    ''' Collects worksheet names, one for each Generate click; it is emptied whenever the form
    ''' loads.
    ''' </summary>
    Private AryBenfordFld As New ArrayList
    ''' <summary>
    ''' In this file this list is only emptied, in the load handler.
    ''' </summary>
    Private AryBenfordFldDel As New ArrayList

    Private Sub Samp_FrmBenfordsLaw_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Emptying SamplingLoadFields on each load means it then holds only the field names added
        ' by Generate clicks in this dialog.
        SamplingLoadFields.Clear()

        ' Both branches assign the same text, so the edition flag does not change the quick tip.
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Sampling - Benford's Law"
        Else
            QuickTip = "Sampling - Benford's Law"
        End If


        ' Any exception in this block is swallowed and skips the remaining steps, including
        ' ResumeLayout. For example, if gCFNum and gCFMoney are both empty, setting SelectedIndex
        ' = 0 throws.
        Try
            AryBenfordFld.Clear()
            AryBenfordFldDel.Clear()
            Stylize(Me)
            Chk_FirstDigit.Checked = True
            cboSelectNumericField.Items.Clear()
            ' Numeric columns are added before money columns, so index 0 is the first numeric
            ' column if there is one, else the first money column. For example, gCFNum = {Qty} and
            ' gCFMoney = {Amount} give the items Qty, Amount.
            For i = 0 To gCFNum.Count - 1
                cboSelectNumericField.Items.Add(gCFNum.Item(i))
                Cbo_SecondaryFld.Items.Add(gCFNum.Item(i))
            Next
            For i = 0 To gCFMoney.Count - 1
                cboSelectNumericField.Items.Add(gCFMoney.Item(i))
                Cbo_SecondaryFld.Items.Add(gCFMoney.Item(i))
            Next
            cboSelectNumericField.Focus()

            ' Both pickers start on their first item, so Generate always has a selection when the
            ' lists are non-empty.
            cboSelectNumericField.SelectedIndex = 0
            Cbo_SecondaryFld.SelectedIndex = 0

            Me.ResumeLayout()
        Catch Exp As Exception
        End Try


    End Sub

    ''' <summary>
    ''' Copies the form's choices into globals, then either logs a template step or runs the test
    ''' and shows the results. Which of six near-identical branches runs is chosen by the single
    ''' checked digit option.
    ''' </summary>
    Private Sub btnGenerate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenerate.Click
        Dim strBook As String
        Dim FldNameTemp As String
        Dim indexValue As Integer
        Dim DataGenText As String
        Dim NumofOptRecords As Integer

        Try
            ' When an existing saved template is being updated, the template is flagged as
            ' modified and its selected row is deleted before this run. Any failure is ignored.
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch Exp As Exception

        End Try


        Try
            ' If no field is selected, SelectedItem is Nothing and ToString throws; the exception
            ' is swallowed and nothing is added.
            SamplingLoadFields.Add(cboSelectNumericField.SelectedItem.ToString)
        Catch Exp As Exception

        End Try

        ' Excel alerts and screen redraw stay off until the end of this method. The Exit Sub paths
        ' below return before they are turned back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' EmptyGlobalVariables runs before this run's values are assigned, so whatever it resets
        ' is then overwritten by the choices below.
        EmptyGlobalVariables()
        strBook = Nothing
        strBook = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        ActiveSheet = CStr(Globals.ThisAddIn.Application.ActiveSheet.Name)
        ' One entry is appended for each Generate click.
        AryBenfordFld.Add(ActiveSheet)

        indexValue = gCFTotalRows

        ' If neither mode button is checked, GFName and the field globals keep whatever
        ' EmptyGlobalVariables left them as.
        If Rb_SingleFld.Checked = True Then
            GFName = "Benfords Law"
            ' In single-field mode the name is wrapped in brackets, e.g. Amount becomes [Amount].
            ' In two-field mode both names are stored without brackets.
            FldNameTemp = "[" & CStr(Me.cboSelectNumericField.Text) & "]"
            gReFirstFld = FldNameTemp
        ElseIf Rb_Sum2Flds.Checked = True Then
            GFName = "Benfords Law Two"
            gReFirstFld = Me.cboSelectNumericField.SelectedItem.ToString
            gReSecFld = Me.Cbo_SecondaryFld.SelectedItem.ToString
        End If

        Me.Cursor = Cursors.WaitCursor

        DataGenText = Nothing

        NumofOptRecords = 0
        ' NumofOptRecords ends as the number of checked digit options, but the branch choice below
        ' tests the buttons directly.
        If Chk_FirstDigit.Checked = True Then

            NumofOptRecords = NumofOptRecords + 1
        End If

        If Chk_SecondDigit.Checked = True Then

            NumofOptRecords = NumofOptRecords + 1
        End If

        If Chk_ThirdDigit.Checked = True Then

            NumofOptRecords = NumofOptRecords + 1
        End If

        If Chk_FourthDigit.Checked = True Then

            NumofOptRecords = NumofOptRecords + 1
        End If

        If Chk_FirstTwoDigits.Checked = True Then

            NumofOptRecords = NumofOptRecords + 1
        End If

        If Chk_FirstThreeDigits.Checked = True Then

            NumofOptRecords = NumofOptRecords + 1
        End If

        ' Each branch runs only when its option is the one checked and all five others are clear.
        ' If none or several match, no branch runs and the method only restores alerts and screen
        ' updating.
        If Chk_FirstDigit.Checked = True And Chk_SecondDigit.Checked = False And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = False And Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = False Then
            ' gRePeriodType records which digit position is tested and is copied into the
            ' audit-log variable below.
            gRePeriodType = "First"

            EmptyAuditLogVariables()
            ' Only this branch copies the second field into the audit-log globals and later calls
            ' AddToAuditLog. It also keeps GFName as set by the field mode, so "Benfords Law Two"
            ' survives here.
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgRePeriodType = gRePeriodType


            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

            ' When eCTemp is "Yes", the step is recorded into the template log instead of being
            ' executed now.
            If eCTemp = "Yes" Then
                temp_GFunName = "Statistics- Benfords Law"
                AddTo_TemplateLog(1)
            Else
                Dim Msform As New FrmNavigate

                STartProgressBar()
                With Msform


                    ' A True result means the rows are read from cDs.Tables(0). A False result
                    ' means the message shown comes from WINCER_Err_Msg.
                    If FrmResultsEarlyBinding() = True Then

                        ' With zero rows, the progress bar is stopped and the method exits, so
                        ' this dialog stays open because Me.Close is never reached.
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
                    ' The logged count is the number of result rows returned.
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                    ' DoubleBuffered comes from the imported SolroTix.ExtensionMethods and turns
                    ' on double buffering for the grid, which reduces redraw flicker on large
                    ' results.
                    Msform.DataGridView1.DoubleBuffered(True)
                    ' ShowDialog blocks until the results window is closed, and Dispose then
                    ' releases it before this form closes.
                    .ShowDialog()
                    .Dispose()

                End With
            End If
            ' This form closes only after the results window has closed, or straight after
            ' template logging.
            Me.Close()
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = True And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = False And Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = False Then

            gRePeriodType = "Second"


            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgRePeriodType = gRePeriodType
            ' GFName is reset here, overriding "Benfords Law Two" from two-field mode, and
            ' ALgReSecFld is not filled in this branch.
            GFName = "Benfords Law"


            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

            If eCTemp = "Yes" Then
                temp_GFunName = "Statistics- Benfords Law"
                AddTo_TemplateLog(1)
            Else
                Dim Msform As New FrmNavigate

                STartProgressBar()
                With Msform


                    If FrmResultsEarlyBinding() = True Then

                        If cDs.Tables(0).Rows.Count = 0 Then

                            EndProgressBar()

                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        ' On failure, the error text is shown before the progress bar is stopped,
                        ' the reverse of the zero-row path.
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If

                    EndProgressBar()
                    Msform.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()
                End With
            End If
            Me.Close()
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = False And Chk_ThirdDigit.Checked = True And Chk_FourthDigit.Checked = False And Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = False Then
            gRePeriodType = "Third"


            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgRePeriodType = gRePeriodType
            ' Same flow as the second-digit branch, with "Third" as the period type and no
            ' audit-log row count.
            GFName = "Benfords Law"


            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

            If eCTemp = "Yes" Then
                temp_GFunName = "Statistics- Benfords Law"
                AddTo_TemplateLog(1)
            Else
                Dim Msform As New FrmNavigate

                STartProgressBar()
                With Msform

                    If FrmResultsEarlyBinding() = True Then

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
                    Msform.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()
                End With
            End If
            Me.Close()
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = False And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = True And Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = False Then
            ' Same flow again, with "Fourth" as the period type.
            gRePeriodType = "Fourth"


            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgRePeriodType = gRePeriodType
            GFName = "Benfords Law"


            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

            If eCTemp = "Yes" Then
                temp_GFunName = "Statistics- Benfords Law"
                AddTo_TemplateLog(1)
            Else
                Dim Msform As New FrmNavigate

                STartProgressBar()
                With Msform

                    If FrmResultsEarlyBinding() = True Then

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

                    Msform.DataGridView1.DoubleBuffered(True)

                    .ShowDialog()
                    .Dispose()
                End With
            End If

            Me.Close()
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = False And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = False And Chk_FirstTwoDigits.Checked = True And Chk_FirstThreeDigits.Checked = False Then
            ' gRePeriodType is not assigned in this branch, so ALgRePeriodType copies whatever
            ' value the global already holds.
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgRePeriodType = gRePeriodType
            GFName = "Benfords Law"

            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

            If eCTemp = "Yes" Then
                temp_GFunName = "Statistics- Benfords Law"
                AddTo_TemplateLog(1)
            Else

                Dim Msform As New FrmNavigate

                STartProgressBar()
                With Msform

                    If FrmResultsEarlyBinding() = True Then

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
                    Msform.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()
                End With
            End If
            Me.Close()
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

        ElseIf Chk_FirstDigit.Checked = False And Chk_SecondDigit.Checked = False And Chk_ThirdDigit.Checked = False And Chk_FourthDigit.Checked = False And Chk_FirstTwoDigits.Checked = False And Chk_FirstThreeDigits.Checked = True Then

            ' As in the first-two-digits branch, gRePeriodType is not assigned here, so the
            ' audit-log copy takes its current value.
            EmptyAuditLogVariables()
            ALgReFirstFld = gReFirstFld
            ALgRePeriodType = gRePeriodType
            GFName = "Benfords Law"


            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

            If eCTemp = "Yes" Then
                temp_GFunName = "Statistics- Benfords Law"
                AddTo_TemplateLog(1)
            Else
                Dim Msform As New FrmNavigate

                STartProgressBar()
                With Msform

                    If FrmResultsEarlyBinding() = True Then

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
                    Msform.DataGridView1.DoubleBuffered(True)

                    .ShowDialog()
                    .Dispose()
                End With
            End If

            Me.Close()
            Me.Cursor = Cursors.Default
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

        End If


        ' These run after any branch that reached its end, and also when no branch matched.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancelling clears the modified flag that Generate may have set for a saved template.
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        ' A collection is forced after the form closes; alerts and redraw are then turned back on
        ' in case Generate left them off.
        System.GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' The help file depends on the edition flags. The topic depends on Sampling_Status, except in
    ''' the BI edition, which always opens Benfords.html.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click

        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Benfords.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            ' In the Pro edition, no help is shown when Sampling_Status is False.
            If Sampling_Status = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "BenfordsSampling.html")
            End If
        Else

            If Sampling_Status = True Then
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "BenfordsSampling.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Benfords.html")
            End If
        End If
    End Sub

End Class

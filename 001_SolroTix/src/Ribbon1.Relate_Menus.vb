' Handles the ribbon menu items that join, match, compare and append worksheets, along with the
' sampling list-of-values and authentication-check items. Every handler runs the same guarded
' sequence. It leaves early if the OneDrive or multiple-instance flag is "Yes", refreshes shared
' state through LoadGlobalVariables and RemovingSpecialCharctersFromColumnName, stops on
' CloseForm, then uses CheckVal to choose between only ending the progress bar and validating the
' sheet and field collections before a modal form opens. Handlers that get to the end record
' usage, run ExcelDisplayAndScreenupdationTrueStatus and queue an analytics call. Option Compare
' Text makes every string flag comparison here case-insensitive.
Option Compare Text

Imports SolroTix.GlobalVariable1
Imports SolroTix.GlobalFunctions
Imports Microsoft.Office.Tools.Ribbon

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

#Region "eCAAT Highlighted Functionality Button"

    ''' <summary>
    ''' GFName is set to "ListToFind" before the shared loading calls run; the other handlers do not
    ''' assign it.
    ''' </summary>
    Private Sub Mnu_Sampl_ListOfValues_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampl_ListOfValues.Click
        Try
            ' This guard sits in its own Try with an empty Catch, so if the check throws, the
            ' handler carries on as though it had passed.
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try


            GFName = "ListToFind"
            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            ' Exit Sub inside the Try leaves the whole method, so the usage record, the display
            ' call and the analytics call below are all skipped.
            If CloseForm = "True" Then Exit Sub
            ' When CheckVal is 1 no form opens, but the handler still falls through to record
            ' usage and send analytics.
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                ' The Else branch covers every value other than 1. Resetting to 0 means a value
                ' such as 2 reaches later handlers as 0.
                CheckVal = 0
                Call EndProgressBar()
                ' An empty field list exits before Sampling_Status is set, so the flag is never
                ' raised on this path.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Sampling_Status stays True only while the dialog is open. It is cleared again
                ' after the dialog and in the Catch, so an exception cannot leave it set.
                Sampling_Status = True
                Dim frm As New Frm_ListToFind()
                frm.Text = "List of Values"
                ' The list-to-find form is reused with a new caption and with its details/summary
                ' options and a label hidden.
                frm.Rb_Details.Visible = False
                frm.Rb_Summary.Visible = False
                frm.Label22.Visible = False
                frm.ShowDialog()
            End If
            Sampling_Status = False
        Catch ex As Exception
            Sampling_Status = False
        End Try

        ' Usage is recorded outside the Try, so it still runs after an exception in the dialog
        ' block, though not after an Exit Sub.
        Call eCAAT_UpdateMostUsedFunctions("List To Find")

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The task is not awaited. This Catch only sees errors raised while the task is being
            ' started, not errors thrown inside Add_MixPanel.
            Task.Run(Function() Add_MixPanel(Mnu_Sampl_ListOfValues.Label, Group_Sampling.Label, Mnu_Samp_Criteria.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_JoinFiles_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_JoinFiles.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            ' DemoLic_ValidationMsg runs only after the CloseForm check, so a closed form skips
            ' it.
            Call DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                ' A join needs at least two sheets: a count of 0 or 1 shows the message and exits.
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' With a YesNo box the result is always Yes or No. No exits before usage is
                ' recorded.
                Dim Msg = MessageBox.Show("This function can be performed only if second file has unique/distinct values. " & vbCrLf & " Click ""Yes"" to Perform." & vbCrLf & " Click ""No"" to Exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If Msg = Windows.Forms.DialogResult.Yes Then
                    Dim RowsCount As Integer = 0
                    ' The header row is subtracted. For example, 10,001 used rows gives 10,000,
                    ' which does not pass the > 10000 test.
                    RowsCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                    ' Both branches set BG_JoinFiles to "No" and open FrmJoinFiles1, so the form
                    ' gets the same mode whatever the row count.
                    If RowsCount > 10000 Then
                        BG_JoinFiles = "No"
                        Dim frm As New FrmJoinFiles1()
                        frm.ShowDialog()
                    Else
                        BG_JoinFiles = "No"
                        Dim frm1 As New FrmJoinFiles1()
                        frm1.ShowDialog()
                    End If
                ElseIf Msg = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            ' Usage is recorded inside the Try here, so an exception skips it and goes to the
            ' message box.
            Call eCAAT_UpdateMostUsedFunctions("Join Files")
        Catch ex As Exception
            ' This is the only handler in this region whose Catch shows the exception text; the
            ' others discard it.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_JoinFiles.Label, Group_Investigate.Label, Mnu_InvestigateRelate.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Join Files, this handler checks neither AvailableSheets nor gCFAllFields before
    ''' asking for confirmation.
    ''' </summary>
    Private Sub Mnu_3WayMatching_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_3WayMatching.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            Call DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                Dim Msg = MessageBox.Show("This function can be performed only if second and third file has unique/distinct values. " & vbCrLf & " Click ""Yes"" to Perform." & vbCrLf & " Click ""No"" to Exit.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If Msg = Windows.Forms.DialogResult.Yes Then
                    Dim RowsCount As Integer = 0
                    RowsCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                    ' As in Join Files, both branches set BG_JoinFiles to "No" and open
                    ' Frm_3WayMatching.
                    If RowsCount > 10000 Then
                        BG_JoinFiles = "No"
                        Dim frm As New Frm_3WayMatching
                        frm.ShowDialog()
                    Else
                        BG_JoinFiles = "No"
                        Dim frm1 As New Frm_3WayMatching()
                        frm1.ShowDialog()
                    End If
                ElseIf Msg = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            Call eCAAT_UpdateMostUsedFunctions("3-way Matching")
        Catch ex As Exception
        End Try

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_3WayMatching.Label, Group_Investigate.Label, Mnu_InvestigateRelate.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The checks are the same as for Join Files, but no confirmation prompt is shown before
    ''' Frm_CompareFiles opens.
    ''' </summary>
    Private Sub Mnu_CompareFile_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_CompareFile.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try


            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            Call DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_CompareFiles()
                frm.ShowDialog()
            End If
            Call eCAAT_UpdateMostUsedFunctions("Compare Files")
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The prefix is joined without a space. A label "Compare Files" would be sent as
            ' "Comparative -Compare Files".
            Task.Run(Function() Add_MixPanel("Comparative -" & Mnu_CompareFile.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Identical to the single compare flow except that Frm_CompareMultipleSheets is opened.
    ''' </summary>
    Private Sub Mnu_Compare_ByMultipleFiles_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Compare_ByMultipleFiles.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            Call DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_CompareMultipleSheets()
                frm.ShowDialog()
            End If
            Call eCAAT_UpdateMostUsedFunctions("Compare Multiple Files")
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel("Comparative -" & Mnu_Compare_ByMultipleFiles.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_Appand_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Appand.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            ' Only A1, B1 and C1 of the active sheet are inspected, and the prompt appears only
            ' when all three are empty. If A1 has a value and B1 is empty, this step is skipped.
            If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Value Is Nothing And Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 2).Value Is Nothing And Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 3).Value Is Nothing Then
                Dim Msg1 = MessageBox.Show("All/Some of the columns in the first row don't have column name. Do you want to harmonise, ignore/remove no. of rows.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                ' Yes opens the new-logic form and then continues into the normal append flow
                ' below. No sets AppendFiles_NewLogicStatus to "False" and leaves the handler.
                If Msg1 = Windows.Forms.DialogResult.Yes Then
                    Dim frm As New Frm_AppendFiles_NewLogic
                    frm.ShowDialog()
                ElseIf Msg1 = Windows.Forms.DialogResult.No Then
                    AppendFiles_NewLogicStatus = "False"
                    Exit Sub
                End If
            End If
        Catch ex As Exception

        End Try

        Try
            ' Clearing first means the Count check below cannot pass on fields left over from an
            ' earlier handler.
            gCFAllFields.Clear()
            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            ' Besides CloseForm, an AppendFileStatus of "True" also ends the handler here, before
            ' the licence message.
            If CloseForm = "True" Or AppendFileStatus = "True" Then Exit Sub
            Call DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_AppendFiles()
                frm.ShowDialog()
            End If
            Call eCAAT_UpdateMostUsedFunctions("Append Files")
        Catch ex As Exception
        End Try

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' "Append Files" is joined to the label with no separator. The unmatched-column
            ' handler uses " - " instead.
            Task.Run(Function() Add_MixPanel("Append Files" & Mnu_Appand.Label, Group_Investigate.Label, Mnu_InvestigateRelate.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' No check on AvailableSheets here; only the field list must be non-empty before
    ''' Frm_AppendNonMatchingColumns opens.
    ''' </summary>
    Private Sub Mnu_UnmatchedColumn_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_UnmatchedColumn.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            gCFAllFields.Clear()
            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            Call DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_AppendNonMatchingColumns()
                frm.ShowDialog()
            End If
            ' Usage goes under the same "Append Files" name as Mnu_Appand, so both menu items feed
            ' one most-used entry.
            Call eCAAT_UpdateMostUsedFunctions("Append Files")
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel("Append Files - " & Mnu_UnmatchedColumn.Label, Group_Investigate.Label, Mnu_InvestigateRelate.Label))

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_Authentication_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Authentication.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            Call DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()

                ' Four preconditions are checked in order: at least two sheets, any field, a
                ' character field in gCFStr and a numeric field in gCFNum. The first one that
                ' fails is the only one reported.
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim RowsCount As Integer = 0
                RowsCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1

                ' Above 10,000 data rows there are three choices. Yes sets BG_JoinFiles to "Yes"
                ' and opens FrmAuthentication, No sets "No" and opens Frm_AuthenticationCheck, and
                ' Cancel exits. For example, 5,001 used rows gives 5,000 and goes straight to
                ' Frm_AuthenticationCheck.
                If RowsCount > 10000 Then
                    Dim Msg = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbCrLf & " Click ""Yes"" to perform in background mode." & vbCrLf & " Click ""No"" to normal mode. " & vbCrLf & " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    If Msg = Windows.Forms.DialogResult.Yes Then
                        BG_JoinFiles = "Yes"
                        Dim frm As New FrmAuthentication
                        frm.ShowDialog()
                    ElseIf Msg = Windows.Forms.DialogResult.No Then
                        BG_JoinFiles = "No"
                        Dim frm1 As New Frm_AuthenticationCheck
                        frm1.ShowDialog()
                    ElseIf Msg = Windows.Forms.DialogResult.Cancel Then
                        ' Cancel leaves the whole method, so usage, the display call and analytics
                        ' are all skipped.
                        Exit Sub
                    End If
                Else
                    BG_JoinFiles = "No"
                    Dim frm As New Frm_AuthenticationCheck
                    frm.ShowDialog()
                End If
            End If
            Call eCAAT_UpdateMostUsedFunctions("Authentication Check")
        Catch ex As Exception
        End Try

        ' This runs even when the block above threw, because its Catch is empty and control falls
        ' through.
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            ' The analytics event uses the Mnu_Templates label as its third value, not the Relate
            ' or Analysis menu labels used by the other Investigate handlers.
            Task.Run(Function() Add_MixPanel(Mnu_Authentication.Label, Group_Investigate.Label, Mnu_Templates.Label))
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class

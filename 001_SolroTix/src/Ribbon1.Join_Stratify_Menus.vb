' Ribbon click handlers that each gate and then open one modal dialog for joining sheets,
' grouping, stratifying, or converting cell contents. Most handlers follow the same path. They
' check for OneDrive storage or a second instance, then call LoadGlobalVariables, which the
' handlers follow by reading the shared flags CheckVal and CloseForm and the collections
' AvailableSheets, gCFAllFields and gCFNum. Next they show the form with ShowDialog, record usage,
' restore Excel display settings, and queue an analytics call. All of these handlers share that
' module-level state, so the order of calls inside each handler matters. Option Compare Text makes
' every string comparison in the file case-insensitive, including the "Yes" and "True" flag checks
' and the button Id test.
Option Compare Text

Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Opens the two-file join dialog, but only when at least two sheets and at least one field are
    ''' available after the globals load.
    ''' </summary>
    Private Sub Mnu_JoinAndCompute2Files_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_JoinAndCompute2Files.Click
        ' If the OneDrive or instance check throws, the empty Catch swallows the error and the
        ' handler carries on as if neither condition applied.
        Try
            Verify_WhetherFileSavedInOneDrive()
            ' This Exit Sub leaves before any Excel display state is restored or any analytics are
            ' queued. The whole handler is abandoned.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception
        End Try
        Dim frm As Frm_JoinAndCompute2Files
        Try


            ' LoadGlobalVariables runs first and RemovingSpecialCharctersFromColumnName second.
            ' CloseForm, CheckVal and the sheet and field collections are only read after both
            ' calls.
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()


            ' Exit Sub inside this Try leaves the method entirely, so Add_MixPanel does not run.
            If CloseForm = "True" Then
                GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If

            'Demo Validation
            DemoLic_ValidationMsg()
            ' When CheckVal is 1, the form is skipped, but execution still falls through to
            ' eCAAT_UpdateMostUsedFunctions below. That use is therefore counted even though no
            ' dialog opened.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0

                EndProgressBar()

                ' A join needs at least two sheets, so a count of 0 or 1 shows the message and
                ' exits. That exit also skips usage logging.
                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If

                ' This exit does not call ExcelDisplayAndScreenupdationTrueStatus first, unlike
                ' the sheet-count exit above it. Exit Sub also skips the restore and the analytics
                ' call after the Try.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub

                End If

                frm = New Frm_JoinAndCompute2Files
                ' ShowDialog blocks until the user closes the form. Dispose then releases it, and
                ' the counter update follows only after the dialog is gone.
                frm.ShowDialog()
                frm.Dispose()
            End If
            ' The usage counter is keyed by this literal text, not by the ribbon label. Renaming
            ' the menu item leaves the count under "Join And Compute".
            eCAAT_UpdateMostUsedFunctions("Join And Compute")
        Catch ex As Exception

        End Try
        ' Because this call sits after End Try, it runs both when the block completes and when an
        ' exception is swallowed. The early Exit Sub paths still bypass it.
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Task.Run queues Add_MixPanel on the thread pool and does not wait for it. The
            ' surrounding Try only catches errors raised while scheduling, not failures inside
            ' Add_MixPanel itself.
            Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_JoinAndCompute2Files.Label, Group_Investigate.Label, Mnu_InvestigateRelate.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same gating as the two-file join: at least two sheets and at least one field. It
    ''' then opens the multi-file join form and records usage under "Join And Compute Multiple".
    ''' </summary>
    Private Sub Mnu_JoinAndComputeMultiple_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_JoinAndComputeMultiple.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try
        Dim frm As Frm_JoinAndComputeMultipleFiles

        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()


            If CloseForm = "True" Then
                GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If

            'Demo Validation
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0

                EndProgressBar()

                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub

                End If

                frm = New Frm_JoinAndComputeMultipleFiles
                frm.ShowDialog()
                frm.Dispose()
            End If
            eCAAT_UpdateMostUsedFunctions("Join And Compute Multiple")
        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_JoinAndComputeMultiple.Label, Group_Investigate.Label, Mnu_InvestigateRelate.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Uses the same gates as the join handlers, but records usage under "Quick Join" while
    ''' analytics receive the Mnu_SimpleJoin label.
    ''' </summary>
    Private Sub Mnu_SimpleJoin_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_SimpleJoin.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception
        End Try
        Dim frm As Frm_SimpleJoin

        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()

            If CloseForm = "True" Then
                GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            'Demo Validation
            DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0

                EndProgressBar()

                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If

                frm = New Frm_SimpleJoin
                frm.ShowDialog()
                frm.Dispose()
            End If
            eCAAT_UpdateMostUsedFunctions("Quick Join")
        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_SimpleJoin.Label, Group_Investigate.Label, Mnu_InvestigateRelate.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the classify form in group-by mode. Unlike the join handlers, it makes no
    ''' DemoLic_ValidationMsg call and has no sheet-count requirement.
    ''' </summary>
    Private Sub Mnu_ClassifyNew_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_ClassifyNew.Click

        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try
        Dim frm As Frm_ClassifyTestNewLogic


        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()

            If CloseForm = "True" Then
                GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0

                EndProgressBar()

                ' Leaves without restoring the Excel display state, because Exit Sub skips the
                ' call after End Try.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub

                End If

                ' The shared mode flag is set before the form is constructed and shown, so
                ' anything in the form that reads ClassifyOrGroupBy sees "GroupBy".
                ClassifyOrGroupBy = "GroupBy"

                frm = New Frm_ClassifyTestNewLogic
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Group By")

            ' Here the analytics call sits inside the outer Try. An exception earlier in the block
            ' therefore skips it, whereas the other handlers queue it after End Try.
            Try
                Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_ClassifyNew.Label, Group_Profile.Label, Mnu_Data.Label))
            Catch ex1 As Exception

            End Try
        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
    End Sub

    ''' <summary>
    ''' The numeric stratify dialog requires at least one entry in gCFNum. When that collection is
    ''' empty, the display state is restored before exiting.
    ''' </summary>
    Private Sub Mnu_StratifyNumeric_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_StratifyNumeric.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try
        Dim frm As FrmStatifyNumeric
        Try


            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()

            If CloseForm = "True" Then
                GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0

                EndProgressBar()

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub

                End If

                ' The form is shown modally. The usage label below is recorded after the dialog
                ' closes, or immediately if CheckVal was 1.
                frm = New FrmStatifyNumeric
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("3D Reports - Numeric Stratify")

        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The ribbon label is prefixed with "3D - Reports ". For example, a label of "Numeric"
            ' is sent as "3D - Reports Numeric". The group and menu are passed from
            ' Group_Investigate and Mnu_InvestigateAnalysis.
            Task.Run(Function() GlobalFunctions.Add_MixPanel("3D - Reports " & Mnu_StratifyNumeric.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gates on gCFNum, the same collection the numeric stratify handler checks, and shows the same
    ''' "No Numeric Field Available." message before opening the character stratify form.
    ''' </summary>
    Private Sub Mnu_StratifyCharacter_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_StratifyCharacter.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try
        Dim frm As FrmStatifyCharacter
        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()


            If CloseForm = "True" Then
                GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0

                EndProgressBar()

                ' An empty gCFNum restores the Excel display and exits, so neither the counter nor
                ' analytics run.
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub

                End If
                frm = New FrmStatifyCharacter
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("3D Reports - Character Stratify")
        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() GlobalFunctions.Add_MixPanel("3D - Reports " & Mnu_StratifyCharacter.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Follows the same numeric-field gate and analytics prefix as the other stratify handlers,
    ''' opening the two-field aging form.
    ''' </summary>
    Private Sub Mnu_StratifyAgingTwoFlds_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_StratifyAgingTwoFlds.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try
        Dim frm As FrmStratifyAgingTwoFlds
        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()

            If CloseForm = "True" Then
                GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0

                EndProgressBar()


                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub

                End If

                frm = New FrmStratifyAgingTwoFlds
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("3D Reports - Aging Two Fields Stratify")

        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() GlobalFunctions.Add_MixPanel("3D - Reports " & Mnu_StratifyAgingTwoFlds.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Follows the same numeric-field gate as the other stratify handlers, opening the aging form
    ''' and counting usage under "3D Reports - Aging Stratify".
    ''' </summary>
    Private Sub Mnu_StratifyAging_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_StratifyAging.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try
        Dim frm As FrmStratifyAging
        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()


            If CloseForm = "True" Then
                GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0

                EndProgressBar()

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub

                End If

                frm = New FrmStratifyAging
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("3D Reports - Aging Stratify")

        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() GlobalFunctions.Add_MixPanel("3D - Reports " & Mnu_StratifyAging.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This cell-conversion handler does not call RemovingSpecialCharctersFromColumnName, check
    ''' CloseForm, or update the usage counter. It only loads globals and opens the form.
    ''' </summary>
    Private Sub Mnu_NumerToWords_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_NumerToWords.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try
        ' GFName is assigned before LoadGlobalVariables runs, so anything reading it during
        ' loading or in the form sees "NumberToWords".
        GFName = "NumberToWords"
        Try
            ' The progress message is shown before the globals load. EndProgressBar is only
            ' reached on the CheckVal = 0 path.
            WINCER_PF.processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If CheckVal = 1 Then
                ' Exit Try jumps past End Try rather than leaving the method, so the display
                ' restore and analytics call still run when CheckVal is 1.
                Exit Try
            End If
            CheckVal = 0
            EndProgressBar()
            Dim frm As Frm_NumerToWords
            frm = New Frm_NumerToWords
            frm.ShowDialog()

        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_NumerToWords.Label, Group_Curate.Label, Mnu_ConvertCells.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Unlike the neighbouring curate handlers, this one does not assign GFName, so GFName keeps
    ''' whatever value it last held.
    ''' </summary>
    Private Sub Mnu_RoundOff_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_RoundOff.Click

        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            WINCER_PF.processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If CheckVal = 1 Then
                ' Exit Try skips EndProgressBar and the form, but the display restore and
                ' analytics call below still run.
                Exit Try
            End If
            CheckVal = 0
            EndProgressBar()
            Dim frm As Frm_RoundOff
            frm = New Frm_RoundOff
            frm.ShowDialog()
        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_RoundOff.Label, Group_Curate.Label, Mnu_ConvertCells.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This method has no Handles clause, so it runs only if an event is attached to it with
    ''' AddHandler. It also performs no OneDrive or instance check.
    ''' </summary>
    Private Sub Mnu_MultipleFilter_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)

        Try
            LoadGlobalVariables()
            ' When CheckVal is 1, the filter form is skipped. EndProgressBar is never called on
            ' either path in this handler.
            If CheckVal = 1 Then
                Exit Try
            End If
            CheckVal = 0

            Dim frm As Frm_ApplyFilterInMultipleFlds
            frm = New Frm_ApplyFilterInMultipleFlds
            frm.ShowDialog()
        Catch ex As Exception

        End Try
        ' Restores DisplayAlerts and ScreenUpdating directly instead of through GlobalFunctions,
        ' and no analytics call is queued afterwards.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub Mnu_AddText_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_AddText.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try
        ' GFName is set to "Add Text" before globals load, the same way the number-to-words
        ' handler sets its own name.
        GFName = "Add Text"
        Try
            WINCER_PF.processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            ' Exit Try leaves the block, so the restore and analytics below still execute even
            ' when the form is skipped.
            If CheckVal = 1 Then
                Exit Try
            End If
            CheckVal = 0
            EndProgressBar()
            Dim frm As Frm_AddText
            frm = New Frm_AddText
            frm.ShowDialog()

        Catch ex As Exception

        End Try
        GlobalFunctions.ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() GlobalFunctions.Add_MixPanel(Mnu_AddText.Label, Group_Curate.Label, Mnu_ConvertCells.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This method has no Handles clause. It is shared by whichever buttons are wired to it, and
    ''' the sender is inspected to tell them apart.
    ''' </summary>
    Private Sub Mnu_FormulaToValue_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try

        ' TryCast returns Nothing instead of throwing when the sender is not a RibbonButton. The
        ' Id is then read outside any Try block.
        Dim btn As Microsoft.Office.Tools.Ribbon.RibbonButton = TryCast(sender, Microsoft.Office.Tools.Ribbon.RibbonButton)
        ' With Option Compare Text, the Id match ignores case.
        If btn.Id = "Mnu_TS_FormulaToValue" Then
            ' This handler only ever sets the shared eCAAT_TS_SelectState to True. A click from
            ' any other button leaves its previous value unchanged.
            eCAAT_TS_SelectState = True
        End If

        Try
            ' The wait message is about worksheet names rather than columns, and
            ' RemovingSpecialCharctersFromColumnName is not called here.
            WINCER_PF.processThread.Show("Validating Worksheets Name...Please Wait")
            LoadGlobalVariables()

            ' Exit Try skips EndProgressBar and the form, but control still reaches the
            ' DisplayAlerts and ScreenUpdating reset after End Try.
            If CheckVal = 1 Then
                Exit Try
            End If
            CheckVal = 0


            EndProgressBar()

            Dim frm As Frm_FormulaToValues
            frm = New Frm_FormulaToValues


            frm.ShowDialog()

        Catch ex As Exception

        End Try
        ' Excel alerts and screen updating are switched back on whether the form ran, was skipped,
        ' or an exception was swallowed.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class

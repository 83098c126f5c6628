' Runs the ribbon's sampling and analysis menu items, and every handler here follows the same
' sequence. A storage guard comes first, then LoadGlobalVariables and
' RemovingSpecialCharctersFromColumnName. After that, CloseForm, CheckVal and one or more field
' collections (gCFNum, gCFStr, gCFDate, gCFMoney, gCFAllFields) decide whether a modal analysis
' form opens. The shared Sampling_Status flag is True only while that form is open, and the run is
' recorded with eCAAT_UpdateMostUsedFunctions. Excel display is then restored and Add_MixPanel is
' queued on a background task. Option Compare Text makes every "=" string test here
' case-insensitive, so "yes" or "TRUE" pass the same checks as "Yes" and "True".
Option Compare Text

Imports WINCER_GRD.WINCER_GRD
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Opens the summarize form, which needs at least one numeric field.
    ''' </summary>
    Private Sub Mnu_Sampling_QuickSummarise_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampling_QuickSummarise.Click
        ' The guard has its own Try with an empty Catch, so an exception from the check is ignored
        ' and the handler goes on as if the file passed.
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            ' Returning here skips everything below, including restoring Excel display and the
            ' usage and telemetry calls, because nothing has been changed yet.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' The main flow reads CloseForm, CheckVal and the field collections only after the two
        ' calls below, so keep them first if steps are added.
        Try
            LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            ' Leaving here is inside the Try, so the usage logging below is skipped; the display
            ' is restored before leaving, as on the other early exits.
            If CloseForm = "True" Then
                Call ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            ' With CheckVal = 1 the progress bar is closed and no form opens, but control still
            ' reaches the usage record below. For example, CheckVal 1 still logs "Random -Profile
            ' - Summarized".
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                ' Any other CheckVal value, such as 2, is reset to 0 here before the form is
                ' considered, so the next click starts from 0.
                CheckVal = 0
                Call EndProgressBar()
                ' An empty numeric list returns early and skips both the usage record and the
                ' telemetry task.
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                Else
                    ' Sampling_Status stays True for the whole time ShowDialog blocks. Both the
                    ' normal path and the Catch set it back to False, so it cannot stay set after
                    ' a failure inside the form.
                    Sampling_Status = True
                    ' ShowDialog does not dispose a form when it closes, so the Using block
                    ' releases it once the dialog returns.
                    Using FrmSummarize As FrmSummarize = New FrmSummarize
                        FrmSummarize.Text = "Summarized"
                        FrmSummarize.ShowDialog()
                    End Using
                End If
            End If
            ' This is reached after the form closes and also on the CheckVal = 1 path, so the
            ' usage counter counts both.
            Sampling_Status = False
            Call eCAAT_UpdateMostUsedFunctions("Random -Profile - Summarized")
        Catch ex As Exception
            ' The failure path also closes any progress bar still open and shows the exception
            ' text. It does not record usage.
            Sampling_Status = False
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' In this file only this handler clears eCAAT_Pro_SelectState. It happens after both the
        ' normal and the failure path, but not after the early returns.
        eCAAT_Pro_SelectState = False
        ' Runs whether or not the Try above threw; the early Exit Sub paths restore it themselves.
        Call ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Task.Run returns a task that is never awaited, so this Catch only covers queuing the
            ' work. An exception inside Add_MixPanel surfaces on that task, not here. The three
            ' labels are the item, its group and its submenu.
            System.Threading.Tasks.Task.Run(Function() Add_MixPanel(Mnu_Sampling_QuickSummarise.Label, Group_Sampling.Label, Mnu_RandomProfile.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the classify form, which needs at least one character field. A missing numeric field
    ''' does not block it.
    ''' </summary>
    Private Sub Mnu_Sampling_Classify_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampling_Classify.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try


        ' Same load-and-clean order as the other handlers, so CloseForm and the field lists are
        ' read only after these calls.
        Try
            LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Call ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                ' Only the character list gates this form. The numeric test just below has no
                ' body, so an empty gCFNum still lets the form open.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                Else
                    If gCFNum.Count = 0 Then
                    End If
                    Sampling_Status = True
                    ' The form is created and shown without a Using block, so it is left for
                    ' collection once the dialog closes.
                    Dim FrmAnalysisClassify As FormAnalysisClassify = New FormAnalysisClassify
                    FrmAnalysisClassify.Text = "Classified"
                    FrmAnalysisClassify.ShowDialog()
                End If
            End If
            ' Reached both after the form closes and on the CheckVal = 1 path, so both are logged
            ' as "Random -Profile - Classified".
            Sampling_Status = False
            Call eCAAT_UpdateMostUsedFunctions("Random -Profile - Classified")
        Catch ex As Exception
            Sampling_Status = False
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Display is restored after both the normal and the failure path. The early returns above
        ' restore it themselves.
        Call ExcelDisplayAndScreenupdationTrueStatus()
        Try
            System.Threading.Tasks.Task.Run(Function() Add_MixPanel(Mnu_Sampling_Classify.Label, Group_Sampling.Label, Mnu_RandomProfile.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the aging form, which needs both a date field and a numeric field.
    ''' </summary>
    Private Sub Mnu_Sampling_AgingSummary_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampling_AgingSummary.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Call ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                ' The date test runs first. With no date and no numeric fields, only "No Date
                ' Field Available." appears, and the numeric message shows only once a date field
                ' exists.
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                ElseIf gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                Else
                    ' The form title is set to "Aging (Periodicity)" before ShowDialog, and the
                    ' Using block disposes the form when it closes.
                    Sampling_Status = True
                    Using FrmAging As FrmAging = New FrmAging
                        FrmAging.Text = "Aging (Periodicity)"
                        FrmAging.ShowDialog()
                    End Using
                End If
            End If
            Sampling_Status = False
            Call eCAAT_UpdateMostUsedFunctions("Random -Profile - Aging")
        Catch ex As Exception
            Sampling_Status = False
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Call ExcelDisplayAndScreenupdationTrueStatus()
        Try
            System.Threading.Tasks.Task.Run(Function() Add_MixPanel(Mnu_Sampling_AgingSummary.Label, Group_Sampling.Label, Mnu_RandomProfile.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the MIS sampling form. It has the same date-then-numeric requirement as the aging
    ''' item.
    ''' </summary>
    Private Sub Mnu_Sampling_MIS_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampling_MIS.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Call ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                ' As in the aging handler, a missing date field is reported before a missing
                ' numeric field, and each case restores display before returning.
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                ElseIf gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                Else
                    Sampling_Status = True
                    ' No title is set here, so the dialog keeps whatever text the form itself
                    ' defines.
                    Using FrmMIS_Sampling As FrmMIS_Sampling = New FrmMIS_Sampling
                        FrmMIS_Sampling.ShowDialog()
                    End Using
                End If
            End If
            Sampling_Status = False
            Call eCAAT_UpdateMostUsedFunctions("Random -Profile - MIS")
        Catch ex As Exception
            Sampling_Status = False
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Call ExcelDisplayAndScreenupdationTrueStatus()
        Try
            System.Threading.Tasks.Task.Run(Function() Add_MixPanel(Mnu_Sampling_MIS.Label, Group_Sampling.Label, Mnu_RandomProfile.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the outliers form. It accepts either plain numeric or money fields.
    ''' </summary>
    Private Sub Mnu_Sampling_Number_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampling_Number.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Call ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                ' The form is blocked only when both lists are empty. For example, gCFNum.Count =
                ' 0 with gCFMoney.Count = 2 still opens it. VB's And evaluates both counts.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                Else
                    Sampling_Status = True
                    Using FrmAnalysisOutLiers As FrmAnalysisOutLiers = New FrmAnalysisOutLiers
                        FrmAnalysisOutLiers.Text = "Outliers"
                        FrmAnalysisOutLiers.ShowDialog()
                    End Using
                End If
            End If
            Sampling_Status = False
            ' This usage label starts "Random-Analysis" rather than "Random -Profile", so it is
            ' counted apart from the profile items.
            Call eCAAT_UpdateMostUsedFunctions("Random-Analysis - Outliers")
        Catch ex As Exception
            Sampling_Status = False
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Call ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Unlike the profile items, telemetry for this item is sent with Mnu_Samp_Criteria's
            ' label as the third argument.
            System.Threading.Tasks.Task.Run(Function() Add_MixPanel(Mnu_Sampling_Number.Label, Group_Sampling.Label, Mnu_Samp_Criteria.Label))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Opens the Pareto form. Any field of any type is enough to enable it.
    ''' </summary>
    Private Sub Mnu_Sampling_ParetoAnalysis_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampling_ParetoAnalysis.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try

            LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Call ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                ' gCFAllFields is the only gate, so a sheet with only character columns still
                ' reaches the form.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                Else
                    Sampling_Status = True
                    ' This form is not wrapped in Using, so it is not disposed explicitly when the
                    ' dialog closes.
                    Dim Frm_ParatoAnalysis As Frm_ParatoAnalysis = New Frm_ParatoAnalysis
                    Frm_ParatoAnalysis.Text = "Pareto Details"
                    Frm_ParatoAnalysis.ShowDialog()
                End If
            End If
            Sampling_Status = False
            Call eCAAT_UpdateMostUsedFunctions("Random-Analysis -Pareto Analysis")
        Catch ex As Exception
            Sampling_Status = False
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The two Excel application properties are set directly here, while the early returns
        ' above still go through ExcelDisplayAndScreenupdationTrueStatus. A change to one route
        ' does not reach the other.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Try
            ' Telemetry groups this item under the Mnu_RandomAnalysis label.
            System.Threading.Tasks.Task.Run(Function() Add_MixPanel(Mnu_Sampling_ParetoAnalysis.Label, Group_Sampling.Label, Mnu_RandomAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the ABC form and uses the same any-field gate as the Pareto item.
    ''' </summary>
    Private Sub Mnu_Sampling_ABCAnalysis_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampling_ABCAnalysis.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Call ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                ' Only an empty gCFAllFields stops the form. Numeric and character fields are not
                ' checked separately.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                Else
                    Sampling_Status = True
                    Dim Frm_ABCAnalysis As Frm_ABCAnalysis = New Frm_ABCAnalysis
                    Frm_ABCAnalysis.Text = "ABC Details"
                    Frm_ABCAnalysis.ShowDialog()
                End If
            End If
            Sampling_Status = False
            ' Logged as "Random-Analysis - ABC" on both the completed-form path and the CheckVal =
            ' 1 path.
            Call eCAAT_UpdateMostUsedFunctions("Random-Analysis - ABC")
        Catch ex As Exception
            Sampling_Status = False
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Call ExcelDisplayAndScreenupdationTrueStatus()
        Try
            System.Threading.Tasks.Task.Run(Function() Add_MixPanel(Mnu_Sampling_ABCAnalysis.Label, Group_Sampling.Label, Mnu_RandomAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the pattern form with the title "ABCD Details". It needs a character field and a
    ''' numeric field.
    ''' </summary>
    Private Sub Mnu_Sampling_ABCDAnalysis_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampling_ABCDAnalysis.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Call ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                ' The character check comes before the numeric check, so with neither present only
                ' the character message is shown.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                ElseIf gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                Else
                    Sampling_Status = True
                    ' This form type is reused here with its title set to "ABCD Details". The
                    ' quadrant item uses a different type, Frm_Data_PatternAnalysis1.
                    Dim Frm_PatternAnalysis As Frm_PatternAnalysis = New Frm_PatternAnalysis
                    Frm_PatternAnalysis.Text = "ABCD Details"
                    Frm_PatternAnalysis.ShowDialog()
                End If
            End If
            Sampling_Status = False
            Call eCAAT_UpdateMostUsedFunctions("Random-Analysis - ABCD")
        Catch ex As Exception
            Sampling_Status = False
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Display is restored once the dialog flow ends or fails. The guard exit above does not
        ' reach this line.
        Call ExcelDisplayAndScreenupdationTrueStatus()
        Try
            System.Threading.Tasks.Task.Run(Function() Add_MixPanel(Mnu_Sampling_ABCDAnalysis.Label, Group_Sampling.Label, Mnu_RandomAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the quadrant form. It needs a character field and a numeric field, and its usage is
    ''' recorded as "Quadrants".
    ''' </summary>
    Private Sub Mnu_Sampl_Quadrants_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampl_Quadrants.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Call ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                ' The same two-step gate as the ABCD item: character fields first, then numeric
                ' fields.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                ElseIf gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                Else
                    Sampling_Status = True
                    ' No title is assigned, and the form is not wrapped in Using.
                    Dim Frm_PatternAnalysis1 As Frm_Data_PatternAnalysis1 = New Frm_Data_PatternAnalysis1
                    Frm_PatternAnalysis1.ShowDialog()
                End If
            End If
            Sampling_Status = False
            Call eCAAT_UpdateMostUsedFunctions("Quadrants")
        Catch ex As Exception
            Sampling_Status = False
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Call ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Although usage is recorded as "Quadrants", telemetry files this item under the
            ' Mnu_RandomProfile label.
            System.Threading.Tasks.Task.Run(Function() Add_MixPanel(Mnu_Sampl_Quadrants.Label, Group_Sampling.Label, Mnu_RandomProfile.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the percentile form after setting the shared Pertype value. It needs a character field
    ''' and a numeric field.
    ''' </summary>
    Private Sub Mnu_Sampling_Percentile_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sampling_Percentile.Click
        Try
            Call Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Call ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                Call EndProgressBar()
            Else
                CheckVal = 0
                Call EndProgressBar()
                ' A missing character field is reported first. When both lists are empty, the
                ' numeric message is never reached.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                ElseIf gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                Else
                    ' Pertype is set to 1 only when the form is about to open. This handler never
                    ' resets it, so the value stays after the dialog closes.
                    Pertype = 1
                    Sampling_Status = True
                    Dim Frm_PercentileAnalysisData As Frm_PercentileAnalysisData = New Frm_PercentileAnalysisData
                    Frm_PercentileAnalysisData.ShowDialog()
                End If
            End If
            Sampling_Status = False
            ' Recorded as "Percentiles" once the dialog closes, and also on the CheckVal = 1 path.
            Call eCAAT_UpdateMostUsedFunctions("Percentiles")
        Catch ex As Exception
            Sampling_Status = False
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Call ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Queued after display is restored, so the background work starts only after the
            ' dialog flow has finished.
            System.Threading.Tasks.Task.Run(Function() Add_MixPanel(Mnu_Sampling_Percentile.Label, Group_Sampling.Label, Mnu_RandomProfile.Label))
        Catch ex As Exception
        End Try
    End Sub
End Class

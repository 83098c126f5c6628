' Ribbon buttons for summaries, totals, statistics and trend tools share one launch sequence:
' check the workbook may be used, refresh shared state, confirm the needed kind of column exists,
' then open one modal dialog. CloseForm, CheckVal and the field collections gCFDate, gCFNum,
' gCFMoney and gCFAllFields are read only after LoadGlobalVariables and
' RemovingSpecialCharctersFromColumnName have run, so that call order must be kept. After the
' dialog closes, usage is recorded, Excel display is restored and an analytics event is queued on
' a background task. Option Compare Text makes every string test here, such as
' File_StoredInOneDrive = "Yes", ignore letter case.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Win32
Imports System.Windows.Forms



Partial Public Class Ribbon1
    Inherits RibbonBase

    ''' <summary>
    ''' Opens the MIS sampling dialog, which needs at least one date column and one numeric column.
    ''' The date check runs first, so a sheet with neither shows only the date message.
    ''' </summary>
    Private Sub Mnu_MisB_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_MisB.Click
        ' Any exception from the OneDrive check is swallowed. The handler then carries on with
        ' whatever values File_StoredInOneDrive and Multiple_InstanceStatus already hold.
        Try
            Verify_WhetherFileSavedInOneDrive()
            ' Or evaluates both flags. If either one equals "Yes", in any letter case, the click
            ' stops here, before any progress bar or form is involved.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        ' Everything from here to the Catch shares one handler. A failure in loading, in the field
        ' checks or inside the dialog ends the progress bar and shows the exception message
        ' instead of recording usage.
        Try
            LoadGlobalVariables()

            RemovingSpecialCharctersFromColumnName()
            ' Exit Sub leaves the whole handler. This exit, and the "no field" exits below, also
            ' skip the display restore and the analytics call at the end.
            If CloseForm = "True" Then Exit Sub
            ' When CheckVal is 1 the progress bar is ended and no dialog opens, yet control still
            ' falls through to the usage recording below.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                ' Inside the Else, CheckVal is already not 1. This line resets any other value to
                ' 0, so a leftover 2 becomes 0 before the dialog opens.
                CheckVal = 0
                EndProgressBar()

                ' gCFDate and gCFNum are read only after LoadGlobalVariables and the column-name
                ' cleanup have run in this handler, so these counts are the ones those two calls
                ' left behind.
                If gCFDate.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' ShowDialog blocks until the user closes the form, and Using disposes it
                ' afterwards, so usage is recorded only once the dialog is gone.
                Using Frm As New FrmMIS_Sampling
                    Frm.ShowDialog()
                End Using
            End If
            ' Reached after the dialog closes, and also when CheckVal was 1 and no dialog opened.
            eCAAT_UpdateMostUsedFunctions("MIS")
        Catch ex As Exception
            ' The progress bar is ended here as well because the exception can come from code that
            ' ran before EndProgressBar was reached above.
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs after both the normal path and the Catch, but not after an Exit Sub from inside the
        ' Try above.
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The lambda reads the three ribbon labels when the task runs on a thread-pool thread.
            ' This Try only catches a failure to start the task. An exception thrown inside
            ' Add_MixPanel is held in the returned Task, which is not awaited, so it never reaches
            ' this Catch.
            Task.Run(Function() Add_MixPanel(Mnu_MisB.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same gate and date-then-numeric checks as the MIS button, but opens the
    ''' three-dimensional report dialog and records "MIS-3D" as its usage name.
    ''' </summary>
    Private Sub Mnu_MIS_3D_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_MIS_3D.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            LoadGlobalVariables()

            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()

                If gCFDate.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Using Frm As New Frm_MIS_3D
                    Frm.ShowDialog()
                End Using
            End If
            eCAAT_UpdateMostUsedFunctions("MIS-3D")
        Catch ex As Exception
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The event name joins "3D - Reports " with the label of Mnu_Compare_N_Column rather
            ' than this handler's own button, so renaming that control changes what this click
            ' reports.
            Task.Run(Function() Add_MixPanel("3D - Reports " & Mnu_Compare_N_Column.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Quick summarise needs only a numeric column. There is no date check, so a sheet with numbers
    ''' but no dates still opens FrmSummarize.
    ''' </summary>
    Private Sub Mnu_QuickSummarise_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_QuickSummarise.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            LoadGlobalVariables()

            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFNum.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Using frm As New FrmSummarize

                    frm.ShowDialog()
                End Using
            End If
            eCAAT_UpdateMostUsedFunctions("Summarize - Quick")
        Catch ex As Exception
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Totals and summarise events prefix a group word, such as "Summarize - " plus the
            ' button label, and file under the Profile group and Data menu labels.
            Task.Run(Function() Add_MixPanel("Summarize - " & Mnu_QuickSummarise.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Key-field summarise shares the numeric-only precondition of quick summarise and differs only
    ''' in the dialog it opens and the usage name it records.
    ''' </summary>
    Private Sub Mnu_KeyFiledSummarise_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_KeyFiledSummarise.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            LoadGlobalVariables()

            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFNum.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Using frm As New FrmASKeyField
                    frm.ShowDialog()
                End Using
            End If
            eCAAT_UpdateMostUsedFunctions("Summarize - KeyField")
        Catch ex As Exception
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel("Summarize - " & Mnu_KeyFiledSummarise.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Count is the one totals button that accepts any column type. It checks gCFAllFields instead
    ''' of gCFNum, so a sheet of text columns alone still opens FrmAnalysisCount.
    ''' </summary>
    Private Sub Mnu_Count_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Count.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            LoadGlobalVariables()

            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Using frm As New FrmAnalysisCount

                    frm.ShowDialog()
                End Using
            End If
            eCAAT_UpdateMostUsedFunctions("Totals - Count")
        Catch ex As Exception
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel("Totals - " & Mnu_Count.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sum and the cumulative total below both require at least one numeric column. They differ
    ''' only in the dialog they open and the usage name they record.
    ''' </summary>
    Private Sub Mnu_Sum_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Sum.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            LoadGlobalVariables()

            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFNum.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Using frm As New FrmAnalysisTotal

                    frm.ShowDialog()
                End Using
            End If
            eCAAT_UpdateMostUsedFunctions("Totals - Sum")
        Catch ex As Exception
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel("Totals - " & Mnu_Sum.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' The usage name "Totals - Cum./Sub Total" differs from the analytics name, which is built
    ''' from this button's label.
    ''' </summary>
    Private Sub Mnu_CumulativeTotal_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_CumulativeTotal.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            LoadGlobalVariables()

            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFNum.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Using frm As New FrmAnalysisCumulativeTotal

                    frm.ShowDialog()
                End Using
            End If
            eCAAT_UpdateMostUsedFunctions("Totals - Cum./Sub Total")
        Catch ex As Exception
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel("Totals - " & Mnu_CumulativeTotal.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Column statistics follows its own order. It calls LoadStatistics before LoadGlobalVariables,
    ''' tolerates failures in the column-name cleanup, and never reads CheckVal, so the dialog opens
    ''' whenever at least one field exists.
    ''' </summary>
    Private Sub Mnu_Statistics_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Statistics.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            LoadStatistics()

            LoadGlobalVariables()
            ' Exceptions from the column-name cleanup are swallowed here rather than reaching the
            ' outer Catch, so the handler goes on to the field count with whatever state the
            ' cleanup left. Exit Sub inside this inner Try still leaves the whole handler.
            Try
                RemovingSpecialCharctersFromColumnName()
                If CloseForm = "True" Then Exit Sub
            Catch ex As Exception
            End Try


            ' gCFAllFields counts every column type. With zero fields the message is shown and the
            ' handler returns.
            If gCFAllFields.Count = 0 Then
                EndProgressBar()
                System.Windows.Forms.MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The progress bar is ended and screen updating is restored before this exit.
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If

            ' The progress bar must end before ShowDialog, because the dialog blocks this thread
            ' until it is closed.
            EndProgressBar()
            Using Frm As New Frm_AnalysisStatistics_Validate_New
                Frm.ShowDialog()
            End Using
            ' As in the other buttons, usage is not recorded after a caught exception. The early
            ' exits above also skip it.
            eCAAT_UpdateMostUsedFunctions("Column Statistics")
        Catch ex As Exception
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Statistics files its event under the Profile group and the profile-details menu
            ' label, not the Data menu used by the totals buttons.
            Task.Run(Function() Add_MixPanel(Mnu_Statistics.Label, Group_Profile.Label, Mnu_ProfileDetails.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Benford's Law accepts either numeric or money columns, so a sheet whose only figures are
    ''' money columns can still use it.
    ''' </summary>
    Private Sub Mnu_BenfordsLaw_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_BenfordsLaw.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            LoadGlobalVariables()

            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' And evaluates both counts and is True only when both are zero. For example, 0
                ' numeric and 3 money columns gives True And False, which is False, so the dialog
                ' opens.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Using frm As New FrmBenfordsLaw

                    frm.ShowDialog()
                End Using
            End If
            eCAAT_UpdateMostUsedFunctions("Benford's Law")
        Catch ex As Exception
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_BenfordsLaw.Label, Group_Analyse.Label, Mnu_Advance_Statistics.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Time series, trend analysis and correlation all need numeric columns and log to the Analyse
    ''' group under the advanced statistics menu label.
    ''' </summary>
    Private Sub Mnu_TimeSeries_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_TimeSeries.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            LoadGlobalVariables()

            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' Money columns are not counted here, unlike the Benford check. A sheet whose only
                ' figures are in gCFMoney gets this message.
                If gCFNum.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Using Frm As New Frm_TimeSeriesNew
                    Frm.ShowDialog()
                End Using
            End If
            eCAAT_UpdateMostUsedFunctions("Time Series")
        Catch ex As Exception
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_TimeSeries.Label, Group_Analyse.Label, Mnu_Advance_Statistics.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Trend analysis repeats the time-series gate exactly and differs only in the dialog it opens
    ''' and the usage name it records.
    ''' </summary>
    Private Sub Mnu_TrendAnalysis_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_TrendAnalysis.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            LoadGlobalVariables()

            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFNum.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Using Frm As New Frm_TrendAnalysis_New
                    Frm.ShowDialog()
                End Using
            End If
            eCAAT_UpdateMostUsedFunctions("Trend Analysis")
        Catch ex As Exception
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_TrendAnalysis.Label, Group_Analyse.Label, Mnu_Advance_Statistics.Label))
        Catch ex As Exception
        End Try
    End Sub



    ''' <summary>
    ''' Correlation compares columns in pairs, so it adds a second count check after the usual zero
    ''' check.
    ''' </summary>
    Private Sub Mnu_Correlation_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Correlation.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            LoadGlobalVariables()

            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFNum.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' After the zero check, this test catches only exactly one numeric column. A count
                ' of 0 gives "No Numeric Fields Available", 1 gives the two-field message, and 2
                ' or more opens frmCorrelation.
                If gCFNum.Count < 2 Then
                    System.Windows.Forms.MessageBox.Show("Atleast two Numeric Fields required to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Using Frm As New frmCorrelation
                    Frm.ShowDialog()
                End Using
            End If
            eCAAT_UpdateMostUsedFunctions("Correlation")
        Catch ex As Exception
            EndProgressBar()
            System.Windows.Forms.MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        ' Screen updating is restored before the analytics task is queued, so the workbook is
        ' usable again even while the event is still being sent.
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Correlation.Label, Group_Analyse.Label, Mnu_Advance_Statistics.Label))
        Catch ex As Exception
        End Try
    End Sub

End Class

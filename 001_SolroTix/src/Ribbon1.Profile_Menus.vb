' Ribbon click handlers for the profiling commands (stratify, classify, remarks, outliers, aging,
' cluster and pattern), plus one routine that sets WinCAAT tooltips. Every handler follows the
' same pipeline. It runs a storage/instance guard, then calls LoadGlobalVariables and
' RemovingSpecialCharctersFromColumnName, then branches on the shared CheckVal and CloseForm
' flags. Next it checks that the field lists (gCFNum, gCFStr, gCFDate, gCFMoney, gCFAllFields)
' hold the column types its form needs, opens that form modally, records usage through
' eCAAT_UpdateMostUsedFunctions, calls ExcelDisplayAndScreenupdationTrueStatus, and queues
' Add_MixPanel on a background task. The field lists are read only after the two preparation calls
' have run.
Option Compare Text

Imports Microsoft.Office.Tools.Ribbon
Imports WINCER_GRD
Imports System.Management

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Writes the SuperTip text of four WinCAAT licence controls through the global
    ''' Globals.Ribbons.Ribbon1 instance rather than through Me.
    ''' </summary>
    Private Sub Ribbon_ToolTip_WinCAAT()
        Globals.Ribbons.Ribbon1.Btn_WinCAAT_NewLicense.SuperTip = "Activate paid WinCAAT software license using a new license number."
        Globals.Ribbons.Ribbon1.Mnu_WinCAAT_ReActivate.SuperTip = "Reactivate your surrendered/ formatted WinCAAT software license."
        Globals.Ribbons.Ribbon1.Btn_WinCAAT_Reactivate_Surrender_License.SuperTip = "Reactivate your surrendered WinCAAT software license."
        Globals.Ribbons.Ribbon1.Btn_WinCAAT_Reactivate_Formatted_License.SuperTip = "Reactivate a previously activated (not surrendered) paid WinCAAT software license in your system."
    End Sub

    ''' <summary>
    ''' Serves as the template for the other handlers here; the later handlers differ mainly in
    ''' which field lists they require, which form they open and where the usage and telemetry calls
    ''' sit.
    ''' </summary>
    Private Sub Mnu_SatNumericB_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_SatNumericB.Click
        Try
            ' This guard has its own Try, so if Verify_WhetherFileSavedInOneDrive throws, the
            ' exception is swallowed and the command continues as though neither flag were set.
            Verify_WhetherFileSavedInOneDrive()
            ' Under Option Compare Text, this test is case-insensitive, so "YES" or "yes" also
            ' blocks the command. Or evaluates both string tests, which is harmless because
            ' neither has side effects.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            GlobalVariable1.LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            ' Exit Sub inside the Try has no Finally to run, so this exit skips the usage tally,
            ' ExcelDisplayAndScreenupdationTrueStatus and telemetry. The same holds for every
            ' early exit below.
            If CloseForm = "True" Then Exit Sub
            ' When CheckVal is 1, the preparation step has signalled a stop. The handler only ends
            ' the progress bar and opens no form, but it still falls through to the usage tally
            ' and telemetry.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                ' CheckVal is reset to 0 here, in the branch where it was not 1.
                CheckVal = 0
                EndProgressBar()
                ' Stratify-numeric needs at least one numeric column. With an empty gCFNum, the
                ' user gets a message and the form never opens.
                If gCFNum.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frmNumeric As New FrmStaNumeric()
                ' ShowDialog blocks until the form closes, so the tally and telemetry below run
                ' only after the user has finished with the form.
                frmNumeric.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Stratify - Numeric")
        Catch ex As Exception
        End Try
        ' This call sits outside the main Try, so it runs after a normal finish and after a
        ' swallowed exception, but not after any Exit Sub above.
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Task.Run returns immediately, and the surrounding Catch sees only scheduling
            ' failures, not exceptions thrown inside Add_MixPanel. The menu labels are read when
            ' the task executes, on a pool thread.
            Task.Run(Function() Add_MixPanel("Stratify - " & Mnu_SatNumericB.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_SatCharacterB_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_SatCharacterB.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            GlobalVariable1.LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' Character stratification hard-requires a character column. A missing numeric
                ' column is only a warning, which the user may accept.
                If gCFStr.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    If gCFNum.Count = 0 Then
                        Dim Msgboxsta As Integer
                        ' MessageBox.Show returns a DialogResult that is stored as an Integer. OK
                        ' yields 1 and the form opens. Cancel yields 2, which equals vbCancel, so
                        ' the command stops.
                        Msgboxsta = System.Windows.Forms.MessageBox.Show("No Numeric Field Available.Click Ok to Continue the function", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                        If Msgboxsta = vbCancel Then
                            Exit Sub
                        End If
                    End If
                End If
                Dim frmCharacter As New FrmStaCharacter()
                frmCharacter.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Stratify - Character")
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel("Stratify - " & Mnu_SatCharacterB.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_SatDateB_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_SatDateB.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            GlobalVariable1.LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' Date stratification follows the same pattern: at least one date column is
                ' mandatory, and numeric columns are optional after confirmation.
                If gCFDate.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    If gCFNum.Count = 0 Then
                        Dim Msgboxsta As Integer
                        Msgboxsta = System.Windows.Forms.MessageBox.Show("No Numeric Field Available.Click Ok to Continue the function", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
                        If Msgboxsta = vbCancel Then
                            Exit Sub
                        End If
                    End If
                End If
                Dim frmDate As New FrmStaDate()
                frmDate.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Stratify - Date")
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel("Stratify - " & Mnu_SatDateB.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The key-field stratification form, like numeric stratification, refuses to open without a
    ''' numeric column and offers no confirmation prompt.
    ''' </summary>
    Private Sub Mnu_SatKeyfield_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_SatKeyfield.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            GlobalVariable1.LoadGlobalVariables()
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
                Dim frmsatknow As New FrmAnaKeyfieldSatisfication()
                frmsatknow.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Stratify - KeyField")
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel("Stratify - " & Mnu_SatKeyfield.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Declared Public, unlike its neighbours, so code outside the ribbon event wiring can call it
    ''' directly.
    ''' </summary>
    Public Sub Mnu_Classify_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Classify.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            GlobalVariable1.LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFStr.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' ClassifyOrGroupBy is shared state. It is emptied on each run that reaches the
                ' form, so a value left by an earlier command does not carry into this one.
                ClassifyOrGroupBy = ""
                Dim Frm_Classify As New Temp_Frm_Classify()
                Frm_Classify.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Classify")
            ' Here the telemetry call is inside the main Try. If the form or the tally throws,
            ' telemetry is skipped, whereas ExcelDisplayAndScreenupdationTrueStatus still runs.
            Try
                Task.Run(Function() Add_MixPanel(Mnu_Classify.Label, Group_Profile.Label, Mnu_Data.Label))
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub

    Private Sub Mnu_Add_Remarks_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Add_Remarks.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            GlobalVariable1.LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' Remarks accept any column type, so only a completely empty gCFAllFields blocks
                ' the form.
                If gCFAllFields.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm_Add_Remarks As New Frm_Add_Remarks()
                Frm_Add_Remarks.ShowDialog()
            End If
            ' The usage key "Remarks4Conditions" differs from the menu label sent to telemetry
            ' below.
            eCAAT_UpdateMostUsedFunctions("Remarks4Conditions")
            Try
                Task.Run(Function() Add_MixPanel(Mnu_Add_Remarks.Label, Group_Profile.Label, Mnu_Data.Label))
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub

    Private Sub Mnu_Outliers_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Outliers.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            GlobalVariable1.LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' And blocks only when both lists are empty. For example, a sheet with zero
                ' numeric columns but one money column still opens the outliers form.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm_OutLiers As New FrmAnalysisOutLiers()
                Frm_OutLiers.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Outliers - By Numbers")
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Unlike the other handlers, this one reports under the Analyse group and the outliers
            ' menu instead of Profile/Data.
            Task.Run(Function() Add_MixPanel(Mnu_Outliers.Label, Group_Analyse.Label, Mnu_AnalyseOutliers.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_Aging_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Aging.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            GlobalVariable1.LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' Both a date column and a numeric column are required. Dates are checked first,
                ' so a sheet with neither shows only the date message.
                If gCFDate.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm_Aging As New FrmAging()
                Frm_Aging.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Aging")
            Try
                ' As in Classify, telemetry here is inside the main Try and is skipped when
                ' anything before it throws.
                Task.Run(Function() Add_MixPanel(Mnu_Aging.Label, Group_Profile.Label, Mnu_Data.Label))
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub

    ''' <summary>
    ''' Uses the same prerequisites and the same dated/numeric order as Mnu_Aging_Click, but opens
    ''' the two-field aging form.
    ''' </summary>
    Private Sub Mnu_Aging_TwoFld_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Aging_TwoFld.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            GlobalVariable1.LoadGlobalVariables()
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
                Dim Frm_Aging_TwoFld As New FrmAging_TwoFld()
                Frm_Aging_TwoFld.ShowDialog()
            End If
            ' Records usage under the same "Aging" key as the single-field command, so both
            ' entries add to one tally.
            eCAAT_UpdateMostUsedFunctions("Aging")
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Prefixes the telemetry label with "Stratify - ", while the single-field aging
            ' handler sends the bare label.
            Task.Run(Function() Add_MixPanel("Stratify - " & Mnu_Aging_TwoFld.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_Data_Cluster_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Data_Cluster.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            GlobalVariable1.LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' Clustering requires both a character column and a numeric column. Each missing
                ' type stops the command with its own message, character first.
                If gCFStr.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm_Cluster As New Frm_Cluster()
                Frm_Cluster.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        ' The tally here sits outside the Try, so it is recorded even when the form throws, though
        ' never after an Exit Sub above.
        eCAAT_UpdateMostUsedFunctions("Cluster")
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Cluster and Pattern send their telemetry under a "Classification - " prefix.
            Task.Run(Function() Add_MixPanel("Classification - " & Mnu_Data_Cluster.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_Pattern_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Pattern.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        Try
            GlobalVariable1.LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' Has the same prerequisites, order and messages as the cluster handler above:
                ' character first, then numeric.
                If gCFStr.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    System.Windows.Forms.MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm_Pattern As New Frm_Pattern()
                Frm_Pattern.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        ' Like Cluster, the tally and display calls follow the Try, so an exception inside the
        ' form does not prevent them.
        eCAAT_UpdateMostUsedFunctions("Pattern")
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The label is read from the ribbon control when the background task runs, not at the
            ' moment of the click.
            Task.Run(Function() Add_MixPanel("Classification - " & Mnu_Pattern.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception
        End Try
    End Sub

End Class

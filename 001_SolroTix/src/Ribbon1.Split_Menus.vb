' Ribbon click handlers here open the dialog for one data operation each, such as analytical
' review, the ways of splitting a sheet, dynamic query, combining or splitting columns, and debit
' and credit columns. Each handler runs the same steps in order. It checks the OneDrive and
' multiple-instance guard, loads the shared globals and cleans column names, may show the
' demo-licence message, ends the progress bar, and checks that the needed field list is not empty.
' It then shows the form modally, records the function name for most-used tracking, restores Excel
' display and screen updating, and sends a Mixpanel event on a background task. Because Option
' Compare Text is on, the "Yes" and "True" flag tests ignore case, so "yes" or "TRUE" match too.
Option Compare Text
Imports Microsoft.Office.Tools.Ribbon

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Opens the analytical review form, but only when numeric fields exist; this handler does not
    ''' show the demo-licence message.
    ''' </summary>
    Private Sub Mnu_AnalyticalReview_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_AnalyticalReview.Click
        Try
            ' The guard sets File_StoredInOneDrive and Multiple_InstanceStatus, which are read on
            ' the next line; an exception in the guard is swallowed, and the handler then goes on
            ' using whatever values those flags already held.
            Verify_WhetherFileSavedInOneDrive()
            ' Or evaluates both sides; either flag equal to "Yes" ends the handler before any
            ' globals are loaded, so display restore and tracking are skipped as well.
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            ' Loads the shared field lists (gCFNum, gCFAllFields, gCFDate) and flags such as
            ' CloseForm and CheckVal that the checks below read, so it must come before them.
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            ' Exit Sub inside Try leaves the whole method, so a "True" CloseForm also skips
            ' ExcelDisplayAndScreenupdationTrueStatus and the Mixpanel call further down.
            If CloseForm = "True" Then
                Exit Sub
            End If
            ' When CheckVal is 1 only the progress bar is closed and no form opens, yet execution
            ' still reaches the most-used update below.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                ' Any CheckVal other than 1 lands here and is normalised to 0; for example a value
                ' of 2 becomes 0 before the form is shown.
                CheckVal = 0
                EndProgressBar()
                ' An empty numeric list means the form would have nothing to work on; returning
                ' here also skips the usage record, display restore and tracking.
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frmAnalytical As New Frm_AnalyticalReview
                ' ShowDialog blocks until the form closes, so the usage record and display restore
                ' run only after the user is done.
                frmAnalytical.ShowDialog()
            End If
            ' Reached on both CheckVal branches, so the function is counted as used even when no
            ' form was shown.
            eCAAT_UpdateMostUsedFunctions("Analytical Review")
        Catch ex As Exception

        End Try
        ' Outside both Try blocks, so it runs after a swallowed exception but not after any Exit
        ' Sub above.
        ExcelDisplayAndScreenupdationTrueStatus()
        ' Task.Run queues Add_MixPanel on the thread pool and returns at once; this Catch sees
        ' only errors raised while queueing, because an exception inside Add_MixPanel is stored in
        ' the returned task.
        Try
            '---mixpanel track---
            Task.Run(Function() Add_MixPanel(Mnu_AnalyticalReview.Label, Group_Investigate.Label, Mnu_InvestigateRelate.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Split sheet by group requires at least one field of any type and, unlike analytical review,
    ''' calls the demo-licence message after the CloseForm check.
    ''' </summary>
    Private Sub Mnu_SplitSheetByGroup_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_SplitSheetByGroup.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If

            ' Runs before the CheckVal branch, so it is shown whether or not the form opens.
            DemoLic_ValidationMsg()

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' gCFAllFields is the gate for every split that works on any column; the
                ' date-based splits check gCFDate instead.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frmByGroup As New FrmsplitsheetbyGroup
                frmByGroup.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Group")
        Catch ex As Exception

        End Try
        ' TrendLineStatus is cleared after the form closes, or after a swallowed exception, but
        ' not when an earlier Exit Sub returns.
        TrendLineStatus = False
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            '---mixpanel track---
            Task.Run(Function() Add_MixPanel(Mnu_SplitSheetByGroup.Label, Group_Profile.Label, Mnu_SplitSheet.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Split by date is gated on gCFDate, so a sheet with no date columns shows a message instead
    ''' of the form.
    ''' </summary>
    Private Sub Mnu_SplitSheetByDate_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_SplitSheetByDate.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            DemoLic_ValidationMsg()

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()

                ' An empty date list ends the handler here, so "By Date" is not recorded as used.
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim FrmSplitSheetByDate As New FrmSplitSheetByDate
                FrmSplitSheetByDate.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Date")
        Catch ex As Exception

        End Try


        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            '---mixpanel track---
            Task.Run(Function() Add_MixPanel(Mnu_SplitSheetByDate.Label, Group_Profile.Label, Mnu_SplitSheet.Label))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Split by segment differs in step order: the demo-licence message comes before
    ''' LoadGlobalVariables and outside any Try, so it shows even when CloseForm later ends the
    ''' handler.
    ''' </summary>
    Private Sub Mnu_SplitSegment_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_SplitSegment.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        ' An exception thrown here is not caught in this method, unlike the guard call above.
        DemoLic_ValidationMsg()
        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim FrmSplitSegment As New Frm_SplitSegment
                FrmSplitSegment.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Segment")
        Catch ex As Exception

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            '---mixpanel track---
            Task.Run(Function() Add_MixPanel(Mnu_SplitSegment.Label, Group_Profile.Label, Mnu_SplitSheet.Label))
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Split by values shows Frm_LedgerSplit after the same all-fields check; the usage name is "By
    ''' Value(s)".
    ''' </summary>
    Private Sub Mnu_SplitByValues_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_SplitByValues.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            DemoLic_ValidationMsg()

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The local is named after the menu, but the form it creates is Frm_LedgerSplit.
                Dim Frm_ByValues As New Frm_LedgerSplit
                Frm_ByValues.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Value(s)")
        Catch ex As Exception

        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            '---mixpanel track---
            Task.Run(Function() Add_MixPanel(Mnu_SplitByValues.Label, Group_Profile.Label, Mnu_SplitSheet.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Split by delimiter follows the standard order: guard, globals, CloseForm check, demo-licence
    ''' message, then the all-fields gate.
    ''' </summary>
    Private Sub Mnu_SplitSheet_Delimiter_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_SplitSheet_Delimiter.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            DemoLic_ValidationMsg()

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Delimiter As New Frm_SplitBasedOnDelimiter
                Delimiter.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Delimiter")
        Catch ex As Exception

        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            '---mixpanel track---
            Task.Run(Function() Add_MixPanel(Mnu_SplitSheet_Delimiter.Label, Group_Profile.Label, Mnu_SplitSheet.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Split by date and time uses the same gCFDate gate as split by date, with its own form and
    ''' usage name.
    ''' </summary>
    Private Sub Mnu_By_DateTime_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_By_DateTime.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            DemoLic_ValidationMsg()

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' The message text differs from the by-date handler ("No Date Fields Available"),
                ' but the condition is the same empty gCFDate list.
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim FrmSplitSheet_ByDateTime As New Frm_SplitSheet_ByDateTime
                FrmSplitSheet_ByDateTime.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Date And Time")
        Catch ex As Exception

        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            '---mixpanel track---
            Task.Run(Function() Add_MixPanel(Mnu_By_DateTime.Label, Group_Profile.Label, Mnu_SplitSheet.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Split by columns needs any field and records "By Column(s)"; it reports under the Profile
    ''' group and the Split Sheet menu.
    ''' </summary>
    Private Sub Mnu_SplitSheet_ByColumns_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_SplitSheet_ByColumns.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            DemoLic_ValidationMsg()

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm_SplitSheet_ByColumn As New Frm_SplitSheet_ByColumn
                Frm_SplitSheet_ByColumn.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Column(s)")
        Catch ex As Exception

        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            '---mixpanel track---
            Task.Run(Function() Add_MixPanel(Mnu_SplitSheet_ByColumns.Label, Group_Profile.Label, Mnu_SplitSheet.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Dynamic query skips the demo-licence message and reports under the Investigate group and
    ''' query menu rather than Split Sheet.
    ''' </summary>
    Private Sub Mnu_QueryByValues_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_QueryByValues.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim Frm_Query As New FrmQueryByValues
                Frm_Query.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Dynamic Query")
        Catch ex As Exception

        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            '---mixpanel track---
            Task.Run(Function() Add_MixPanel(Mnu_QueryByValues.Label, Group_Investigate.Label, Mnu_InvestigateQuery.Label))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Combine columns records usage only inside the Else branch, so a CheckVal of 1 shows no form
    ''' and leaves "Combine" unrecorded.
    ''' </summary>
    Private Sub Mnu_CombineColumn_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_CombineColumn.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim FrmCombineColumn As New FrmCombineColumn
                FrmCombineColumn.ShowDialog()
                ' Placed after ShowDialog within Else, so it runs only when the form was actually
                ' shown.
                eCAAT_UpdateMostUsedFunctions("Combine")
            End If
        Catch ex As Exception

        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            '---mixpanel track---
            Task.Run(Function() Add_MixPanel(Mnu_CombineColumn.Label, Group_Profile.Label, Mnu_ProfileDetails.Label))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Split column mirrors combine: no demo-licence message, an all-fields gate, and usage
    ''' recorded only when the form opens.
    ''' </summary>
    Private Sub Mnu_SplitColumn_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_SplitColumn.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim FrmSplitColumn As New FrmSplitColumn
                FrmSplitColumn.ShowDialog()
                ' Recorded only on the form path, unlike most handlers here, which record usage on
                ' both CheckVal branches.
                eCAAT_UpdateMostUsedFunctions("Split")
            End If
        Catch ex As Exception

        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            '---mixpanel track---
            Task.Run(Function() Add_MixPanel(Mnu_SplitColumn.Label, Group_Profile.Label, Mnu_ProfileDetails.Label))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Debit and credit columns has no field-count gate, so its form opens even when all the field
    ''' lists are empty.
    ''' </summary>
    Private Sub Mnu_DebitCredit_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_DebitCredit.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' Shown without checking gCFAllFields, so an empty sheet still reaches this form.
                Dim Frm_DebitCredit_Template As New Frm_DebitCreditColumns
                Frm_DebitCredit_Template.ShowDialog()
            End If
            ' Recorded on both CheckVal branches, matching the split handlers rather than combine
            ' and split column.
            eCAAT_UpdateMostUsedFunctions("Debit and Credit Column")
        Catch ex As Exception

        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            '---mixpanel track---
            Task.Run(Function() Add_MixPanel(Mnu_DebitCredit.Label, Group_Investigate.Label, Mnu_Templates.Label))
        Catch ex As Exception
        End Try
    End Sub
End Class

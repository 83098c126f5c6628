' Handles ribbon menu clicks that open the data-analysis dialogs, each through the same guarded
' sequence. A click first checks whether the workbook is stored in OneDrive or another instance is
' running. It then loads the shared globals and cleans column names, except in the Identify
' Changes handler. It stops if CloseForm is "True" or CheckVal is 1, then requires the field list
' its dialog needs (character, numeric, date or any field). Finally it shows that dialog modally,
' records the feature name as most used, restores Excel's display and screen updating, and sends
' an analytics event on a background task. Option Compare Text makes every string test here
' case-insensitive, so "yes" or "TRUE" match as well as "Yes" and "True".
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports Microsoft.Office.Core
Imports Microsoft.Win32

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Quadrants needs both a character and a numeric field, and it tests the character list first.
    ''' A sheet lacking both therefore reports only the missing character field.
    ''' </summary>
    Private Sub Mnu_Data_Quadrants_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Mnu_Data_Quadrants.Click
        Try
            ' If this call throws, the empty Catch swallows it and the flag test is skipped, so
            ' the handler carries on into the main body without testing the flags.
            Verify_WhetherFileSavedInOneDrive()

            ' Exit Sub leaves the whole handler, so neither the display restore nor the analytics
            ' call further down runs. Or evaluates both string tests.
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            ' A "True" CloseForm exits without calling EndProgressBar, whereas CheckVal = 1 closes
            ' the progress bar first. Both paths skip ExcelDisplayAndScreenupdationTrueStatus and
            ' the analytics call.
            If CloseForm = "True" Then Exit Sub
            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            End If
            ' Any value other than 1 that reaches this point is normalised to 0 before the dialog
            ' runs.
            CheckVal = 0
            ' Closing the bar here, before the field checks, means the early exits below need no
            ' EndProgressBar of their own.
            EndProgressBar()

            If gCFStr.Count = 0 Then
                MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If gCFNum.Count = 0 Then
                MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Using disposes the form once ShowDialog returns, even when the dialog throws. In
            ' that case the usage record is skipped and the outer Catch shows the exception
            ' message.
            Using frm As New Frm_Data_PatternAnalysis1
                frm.ShowDialog()
            End Using
            eCAAT_UpdateMostUsedFunctions("Quadrants")
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This sits after the Try, so it runs after a normal dialog and after a caught exception,
        ' but not after any Exit Sub above.
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            ' Task.Run starts Add_MixPanel on the thread pool without awaiting it. The Catch only
            ' sees errors raised while scheduling; errors inside Add_MixPanel stay on the
            ' discarded task. The labels are read inside the lambda on that background thread, and
            ' only this menu prefixes its event name with "Classification - ".
            Task.Run(Function() Add_MixPanel("Classification - " & Mnu_Data_Quadrants.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Top / Last X accepts any field type, so only an empty gCFAllFields list stops it.
    ''' </summary>
    Private Sub Mnu_TopToLastXRecords_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Mnu_TopToLastXRecords.Click
        Try
            Verify_WhetherFileSavedInOneDrive()

            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub

            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            End If
            CheckVal = 0

            ' Here the usage recording and Add_MixPanel sit inside the Try. So both run only when
            ' the dialog returns without an exception.
            If gCFAllFields.Count = 0 Then
                ' Unlike the other handlers, this one closes the progress bar on each branch
                ' rather than once before the check.
                EndProgressBar()
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            EndProgressBar()
            Using frm As New FrmTopToLastXRecords
                frm.ShowDialog()
            End Using
            eCAAT_UpdateMostUsedFunctions("Top / Last X")

            Try
                Task.Run(Function() Add_MixPanel(Mnu_TopToLastXRecords.Label, Group_Profile.Label, Mnu_Data.Label))
            Catch ex As Exception

            End Try
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The display restore runs whether or not the dialog threw, since it sits outside the Try.
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub

    ''' <summary>
    ''' Identify Changes never calls RemovingSpecialCharctersFromColumnName, so column names are not
    ''' passed through that cleanup before this dialog opens.
    ''' </summary>
    Private Sub Mnu_IdentifyChanges_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Mnu_IdentifyChanges.Click
        Try
            Verify_WhetherFileSavedInOneDrive()

            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            If CloseForm = "True" Then Exit Sub

            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            End If
            CheckVal = 0
            EndProgressBar()

            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' DemoLic_ValidationMsg runs only once at least one field exists and before the form
            ' is built. An exception from it lands in the outer Catch, and the dialog is then not
            ' shown.
            DemoLic_ValidationMsg()
            Using frm As New FrmIdentifyChanges
                frm.ShowDialog()
            End Using

            ' Recorded only when ShowDialog returns without throwing.
            eCAAT_UpdateMostUsedFunctions("Identify Changes")

        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            ' The event is filed under the Analyse group and the changes submenu, the same pair
            ' used by the numeric and date sequence handlers.
            Task.Run(Function() Add_MixPanel(Mnu_IdentifyChanges.Label, Group_Analyse.Label, Mnu_AnalyseChanges.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the outliers-by-bounds dialog. As with Quadrants, usage is recorded only when the dialog returns.
    ''' </summary>
    Private Sub Mnu_OutofBounds_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Mnu_OutofBounds.Click
        ' Same guard as the other handlers: a throwing check is ignored, while a "Yes" flag ends
        ' the click.
        Try
            Verify_WhetherFileSavedInOneDrive()

            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception

        End Try
        Try

            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub

            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            End If
            CheckVal = 0
            EndProgressBar()
            ' Any non-empty field list passes here; no type-specific list is consulted.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Using frm As New FrmOutofValues
                frm.ShowDialog()
            End Using
            eCAAT_UpdateMostUsedFunctions("Outliers - By Bounds")
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            ' Outliers by bounds and by mask both report under the outliers submenu label.
            Task.Run(Function() Add_MixPanel(Mnu_OutofBounds.Label, Group_Analyse.Label, Mnu_AnalyseOutliers.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Follows the bounds handler step for step; only the form, the usage name and the analytics
    ''' label differ.
    ''' </summary>
    Private Sub Mnu_OutMask_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Mnu_OutMask.Click
        Try
            Verify_WhetherFileSavedInOneDrive()

            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub

            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            End If
            CheckVal = 0
            EndProgressBar()
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Using frm As New Frm_Mask

                frm.ShowDialog()
            End Using
            ' The usage name "Outliers - By Mask" pairs with "Outliers - By Bounds", so the two
            ' are counted separately.
            eCAAT_UpdateMostUsedFunctions("Outliers - By Mask")
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Task.Run(Function() Add_MixPanel(Mnu_OutMask.Label, Group_Analyse.Label, Mnu_AnalyseOutliers.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Numeric Sequence needs only a numeric field; the character and date lists are not checked.
    ''' </summary>
    Private Sub Mnu_SequenceB_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Mnu_SequenceB.Click
        Try
            Verify_WhetherFileSavedInOneDrive()

            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub

            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            End If
            CheckVal = 0
            EndProgressBar()
            If gCFNum.Count = 0 Then
                MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Using frm As New FrmSequence
                frm.ShowDialog()
            End Using
            ' The usage record gets the display text "Numeric Sequence", not the control name, so
            ' the text must stay stable for counts to accumulate.
            eCAAT_UpdateMostUsedFunctions("Numeric Sequence")
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Task.Run(Function() Add_MixPanel(Mnu_SequenceB.Label, Group_Analyse.Label, Mnu_AnalyseChanges.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Date Sequence is gated on gCFDate alone.
    ''' </summary>
    Private Sub Mnu_DateDiffB_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Mnu_DateDiffB.Click
        Try
            Verify_WhetherFileSavedInOneDrive()

            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub

            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            End If
            CheckVal = 0
            EndProgressBar()
            ' With no date column, the message box appears and the handler exits. The progress bar
            ' is already closed, but the display restore and analytics are skipped.
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Using frm As New FrmDateDifference
                frm.ShowDialog()
            End Using
            ' Only reached after the date dialog closes normally.
            eCAAT_UpdateMostUsedFunctions("Date Sequence")
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Task.Run(Function() Add_MixPanel(Mnu_DateDiffB.Label, Group_Analyse.Label, Mnu_AnalyseChanges.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The three gap handlers are alike except for which field list they test (numeric, character,
    ''' date) and which form they open.
    ''' </summary>
    Private Sub Mnu_GapsNumericB_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Mnu_GapsNumericB.Click
        Try
            Verify_WhetherFileSavedInOneDrive()

            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub

            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            End If
            CheckVal = 0
            EndProgressBar()
            ' For example, a sheet with only text and date columns has an empty gCFNum, so this
            ' message is shown and FrmGAPSNumeric is never created.
            If gCFNum.Count = 0 Then
                MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Using frm As New FrmGAPSNumeric

                frm.ShowDialog()
            End Using
            eCAAT_UpdateMostUsedFunctions("Gaps - Numeric")
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            ' All three gap handlers report under the Analyse group and the identify submenu
            ' label.
            Task.Run(Function() Add_MixPanel(Mnu_GapsNumericB.Label, Group_Analyse.Label, Mnu_Identify.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gaps in character fields require gCFStr to hold at least one entry.
    ''' </summary>
    Private Sub Mnu_GapsCharacterB_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Mnu_GapsCharacterB.Click
        Try
            Verify_WhetherFileSavedInOneDrive()

            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub

            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            End If
            CheckVal = 0
            EndProgressBar()
            ' An empty character list stops here, after the progress bar has already been closed.
            If gCFStr.Count = 0 Then
                MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Using frm As New FrmGAPSCharacter

                frm.ShowDialog()
            End Using
            eCAAT_UpdateMostUsedFunctions("Gaps - Character")
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs after both the success path and the Catch, restoring Excel's display and screen
        ' updating.
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            Task.Run(Function() Add_MixPanel(Mnu_GapsCharacterB.Label, Group_Analyse.Label, Mnu_Identify.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gaps in dates uses the same date list test as Date Sequence, but opens FrmGAPSDate.
    ''' </summary>
    Private Sub Mnu_GapsDateB_Click(ByVal sender As System.Object, ByVal e As RibbonControlEventArgs) Handles Mnu_GapsDateB.Click
        Try
            Verify_WhetherFileSavedInOneDrive()

            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then Exit Sub

            If CheckVal = 1 Then
                EndProgressBar()
                Exit Sub
            End If
            CheckVal = 0
            EndProgressBar()
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The form is disposed when the Using block ends, whether ShowDialog returns normally
            ' or throws.
            Using frm As New FrmGAPSDate

                frm.ShowDialog()
            End Using
            eCAAT_UpdateMostUsedFunctions("Gaps - Date")
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Restores Excel's display state even when the dialog reported an error.
        ExcelDisplayAndScreenupdationTrueStatus()

        Try
            ' This is fire-and-forget like the others, so the click handler returns without
            ' waiting for the analytics call to finish.
            Task.Run(Function() Add_MixPanel(Mnu_GapsDateB.Label, Group_Analyse.Label, Mnu_Identify.Label))
        Catch ex As Exception

        End Try
    End Sub

End Class

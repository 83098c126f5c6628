' Ribbon click handlers for an Excel add-in: one formats the border of the current selection, and
' the rest open a modal dialog for a data tool. Most tool handlers run the same sequence. They
' stop when Verify_WhetherFileSavedInOneDrive leaves File_StoredInOneDrive or
' Multiple_InstanceStatus at "Yes", then call LoadGlobalVariables and read the shared CheckVal,
' CloseForm and field collections to decide whether to open the dialog. After that they record
' usage with eCAAT_UpdateMostUsedFunctions, restore the Excel display and, in most handlers, start
' Add_MixPanel on a background task. Handlers that serve two buttons set eCAAT_BI_SelectState or
' eCAAT_TS_SelectState from the button Id before the dialog opens and clear both afterwards.
' Option Compare Text makes every string comparison here, such as "Yes", "True" and the button
' Ids, case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports WINCER_PF

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Gives the selection a thin continuous top edge and a thick double bottom edge, and removes
    ''' all other edges, diagonals and inside lines. Screen updating is switched off and a wait
    ''' cursor is shown during the change. Both are restored after the Try, so they come back even
    ''' when a Borders call throws, for example when the selection is not a range.
    ''' </summary>
    Private Sub Mnu_TopAndDoubleBottomBorder_Click(sender As Object, e As RibbonControlEventArgs)
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlWait

        Try
            ' Selection is reached late-bound, so each Borders call is resolved at run time; every
            ' edge is set explicitly, leaving no earlier border on the selection.
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlLineStyleNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlLineStyleNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeLeft).LineStyle = Excel.XlLineStyle.xlLineStyleNone
            With Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeTop)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = Excel.XlBorderWeight.xlThin
            End With
            With Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeBottom)
                ' The bottom edge pairs the double line style with thick weight; the top edge
                ' stays a single thin line.
                .LineStyle = Excel.XlLineStyle.xlDouble
                .ColorIndex = 0
                .TintAndShade = 0
                .Weight = Excel.XlBorderWeight.xlThick
            End With
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlEdgeRight).LineStyle = Excel.XlLineStyle.xlLineStyleNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideVertical).LineStyle = Excel.XlLineStyle.xlLineStyleNone
            Globals.ThisAddIn.Application.Selection.Borders(Excel.XlBordersIndex.xlInsideHorizontal).LineStyle = Excel.XlLineStyle.xlLineStyleNone
        Catch ex As Exception

        End Try
        ' Restoring the cursor and screen updating outside the Try is what keeps Excel from being
        ' left frozen after a swallowed exception.
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Mnu_FindAllValues_Click(sender As Object, e As RibbonControlEventArgs)
        Try
            ' The OneDrive check has its own empty Catch, so if the check throws, the handler goes
            ' on as though the file were not on OneDrive.
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try

        ' The sender must be a RibbonButton; otherwise TryCast yields Nothing and reading Id
        ' throws outside any Try.
        Dim clickedButtonID As RibbonButton = TryCast(sender, RibbonButton)
        ' An Id that matches neither name leaves both select flags as they were, so the dialog
        ' opens with neither mode flagged.
        If clickedButtonID.Id.ToString = "Mnu_BI_FindAllValues" Then
            eCAAT_BI_SelectState = True
        ElseIf clickedButtonID.Id.ToString = "Mnu_TS_FindAllValues" Then
            eCAAT_TS_SelectState = True
        End If

        Try
            LoadGlobalVariables()

            ' When CheckVal is 1 after loading, only the progress bar is closed and no dialog
            ' opens, but usage for "All Values" is still recorded.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                ' Constants.vbFalse is 0, so CheckVal is reset before the dialog opens.
                CheckVal = Constants.vbFalse
                ' This early exit clears both select flags itself, because it skips the reset at
                ' the end of the handler.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    eCAAT_BI_SelectState = False
                    eCAAT_TS_SelectState = False
                    Exit Sub
                Else
                    Using fFindallValues As New Frm_FindAllValues()
                        fFindallValues.ShowDialog()
                    End Using
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("All Values")
        Catch ex As Exception
            ' Here a caught exception closes the progress bar and is shown to the user; usage is
            ' not recorded on this path.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Both flags are cleared after the dialog closes or an error is shown, so the next click
        ' starts with neither set.
        eCAAT_BI_SelectState = False
        eCAAT_TS_SelectState = False
    End Sub

    Private Sub Mnu_Arrange_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Arrange.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            ' Column names are cleaned before CloseForm is read, so a CloseForm of "True" set
            ' during loading or cleaning cancels the tool.
            RemovingSpecialCharctersFromColumnName()
            ' Returning here also skips the usage tracking below; the display is restored first.
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            Else
                If CheckVal = 1 Then
                    EndProgressBar()
                Else
                    CheckVal = Constants.vbFalse
                    ' The progress bar is closed before the field check, so the message box and
                    ' the dialog never appear behind it.
                    EndProgressBar()
                    If gCFAllFields.Count = 0 Then
                        MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ExcelDisplayAndScreenupdationTrueStatus()
                        Exit Sub
                    Else
                        Using fArrange As New Frm_Arrange()
                            fArrange.ShowDialog()
                        End Using
                    End If
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Arrange")
        Catch ex As Exception

        End Try
        ' Runs after the Try block, so Excel display and screen updating are restored whether the
        ' dialog opened or an exception was caught. Early Exit Sub paths above restore it first.
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The labels are read inside the lambda on a thread-pool thread. The Try only catches
            ' failures to start the task, not exceptions thrown by Add_MixPanel itself. Early Exit
            ' Sub paths never reach this call.
            Task.Run(Function() Add_MixPanel(Mnu_Arrange.Label, Group_Profile.Label, Mnu_Data.Label))
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same flow as Arrange, but opens the Near fuzzy-match dialog and logs the event under the
    ''' FuzzyMatch menu label.
    ''' </summary>
    Private Sub Mnu_Near_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Near.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try

        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            ' A CloseForm of "True" ends the handler after restoring the display, so neither usage
            ' nor Add_MixPanel is recorded.
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            Else
                If CheckVal = 1 Then
                    EndProgressBar()
                Else
                    CheckVal = Constants.vbFalse
                    EndProgressBar()
                    ' An empty gCFAllFields means the loaded data has no usable field, so the
                    ' dialog would have nothing to offer.
                    If gCFAllFields.Count = 0 Then
                        MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ExcelDisplayAndScreenupdationTrueStatus()
                        Exit Sub
                    Else
                        Using fNear As New Frm_Fuzzy_Near()
                            fNear.ShowDialog()
                        End Using
                    End If
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Near")
        Catch ex As Exception

        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Near.Label, Group_Profile.Label, Mnu_FuzzyMatch.Label))
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as Near, opening the Normalize dialog; only the usage name and the first
    ''' Add_MixPanel label differ.
    ''' </summary>
    Private Sub Mnu_Normalize_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Normalize.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            Else
                If CheckVal = 1 Then
                    EndProgressBar()
                Else
                    CheckVal = Constants.vbFalse
                    EndProgressBar()
                    If gCFAllFields.Count = 0 Then
                        MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ExcelDisplayAndScreenupdationTrueStatus()
                        Exit Sub
                    Else
                        Using fNormalize As New Frm_Normalize()
                            fNormalize.ShowDialog()
                        End Using
                    End If
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Normalize")
        Catch ex As Exception

        End Try
        ' Runs whether the dialog closed normally or an exception was swallowed.
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Normalize.Label, Group_Profile.Label, Mnu_FuzzyMatch.Label))
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Same sequence as Near and Normalize, opening the Similar dialog.
    ''' </summary>
    Private Sub Mnu_Similar_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Similar.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            Else
                If CheckVal = 1 Then
                    EndProgressBar()
                Else
                    CheckVal = Constants.vbFalse
                    EndProgressBar()
                    If gCFAllFields.Count = 0 Then
                        MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ExcelDisplayAndScreenupdationTrueStatus()
                        Exit Sub
                    Else
                        Using fSimilar As New Frm_Similar()
                            fSimilar.ShowDialog()
                        End Using
                    End If
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Similar")
        Catch ex As Exception

        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Similar.Label, Group_Profile.Label, Mnu_FuzzyMatch.Label))
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Like Find All Values, this handler serves two buttons and flags the BI or TS mode from the
    ''' button Id before opening the By Rows dialog.
    ''' </summary>
    Private Sub Mnu_SmartSearchByRows_Click(sender As Object, e As RibbonControlEventArgs)
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try

        Dim clickedButtonID As RibbonButton = TryCast(sender, RibbonButton)
        If clickedButtonID.Id.ToString = "Mnu_BI_SmartSearchByRows" Then
            eCAAT_BI_SelectState = True
        ElseIf clickedButtonID.Id.ToString = "Mnu_TS_SmartSearchByRows" Then
            eCAAT_TS_SelectState = True
        End If

        Try
            LoadGlobalVariables()

            ' For CheckVal 1 only the progress bar is closed; the else branch opens the dialog
            ' without calling EndProgressBar.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = Constants.vbFalse
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The early exit clears both flags because it skips the usage call and the
                    ' resets at the end.
                    eCAAT_BI_SelectState = False
                    eCAAT_TS_SelectState = False
                    Exit Sub
                Else
                    Using mSmartSearchByRows As New Frm_ByRows()
                        mSmartSearchByRows.ShowDialog()
                    End Using
                End If
            End If

        Catch ex As Exception

        End Try

        ' Usage is recorded outside the Try, so it is logged after a swallowed exception as well,
        ' but not on the no-field exit.
        eCAAT_UpdateMostUsedFunctions("By Rows")
        eCAAT_BI_SelectState = False
        eCAAT_TS_SelectState = False
    End Sub

    ''' <summary>
    ''' Shares the dual-button flag logic, but opens the Multiple Values dialog with no field-count
    ''' check, so it opens even when gCFAllFields is empty.
    ''' </summary>
    Private Sub Mnu_SmartSearchByValues_Click(sender As Object, e As RibbonControlEventArgs)
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try

        Dim clickedButtonID As RibbonButton = TryCast(sender, RibbonButton)
        If clickedButtonID.Id.ToString = "Mnu_BI_SmartSearchByValues" Then
            eCAAT_BI_SelectState = True
        ElseIf clickedButtonID.Id.ToString = "Mnu_TS_SmartSearchByValues" Then
            eCAAT_TS_SelectState = True
        End If

        Try
            LoadGlobalVariables()

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = Constants.vbFalse
                Using mSmartSearchByMultipleValues As New Frm_ByMultipleValue()
                    mSmartSearchByMultipleValues.ShowDialog()
                End Using

            End If

        Catch ex As Exception

        End Try

        ' As in By Rows, this runs after any swallowed exception, then both select flags are
        ' cleared.
        eCAAT_UpdateMostUsedFunctions("Multiple Values")
        eCAAT_BI_SelectState = False
        eCAAT_TS_SelectState = False
    End Sub
    ''' <summary>
    ''' Follows the Near pattern, but requires character fields: it checks gCFStr instead of
    ''' gCFAllFields before opening the Soundex dialog.
    ''' </summary>
    Private Sub Mnu_Soundex_SoundsLike_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Soundex_SoundsLike.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            LoadGlobalVariables()
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            Else
                If CheckVal = 1 Then
                    EndProgressBar()
                Else
                    CheckVal = Constants.vbFalse
                    EndProgressBar()
                    ' gCFStr holds the character fields; with none loaded, the user gets a
                    ' specific message and no dialog.
                    If gCFStr.Count = 0 Then
                        MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ExcelDisplayAndScreenupdationTrueStatus()
                        Exit Sub
                    Else
                        Using fSoundEx As New Frm_SoundEx()
                            fSoundEx.ShowDialog()
                        End Using
                    End If
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Soundex / SoundsLike")
        Catch ex As Exception

        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Soundex_SoundsLike.Label, Group_Profile.Label, Mnu_FuzzyMatch.Label))
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Shows a progress message before loading and skips column-name cleaning and the CloseForm
    ''' check that the fuzzy handlers do.
    ''' </summary>
    Private Sub Mnu_FixDate_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_FixDate.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try
        Try
            ' This message stays on screen through LoadGlobalVariables until EndProgressBar closes
            ' it in either branch.
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = Constants.vbFalse
                EndProgressBar()
                ' Only the no-field exit restores the display itself; every other path reaches the
                ' restore after the Try.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                Else
                    Using fFixDates As New Frm_FixDates()
                        fFixDates.ShowDialog()
                    End Using
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Fix Date")
        Catch ex As Exception

        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The usage event is filed under the Curate group and the Transform menu, not Profile.
            Task.Run(Function() Add_MixPanel(Mnu_FixDate.Label, Group_Curate.Label, Mnu_Transform.Label))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the same progress message as Fix Date, opens the Reverse Polarity dialog and shows
    ''' caught errors to the user; it starts no Add_MixPanel task.
    ''' </summary>
    Private Sub Mnu_ReversePolarity_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_ReversePolarity.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then Exit Sub
        Catch ex As Exception

        End Try

        ' GFName is shared state set before loading and the dialog run; this handler never resets
        ' it afterwards.
        GFName = "Reverse Polarity"
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            ' Only the progress bar is closed for CheckVal = 1. Otherwise the dialog opens without a field-count
            ' check.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = Constants.vbFalse
                EndProgressBar()
                Using mReversePolarity As New Frm_ReversePolarity()
                    mReversePolarity.ShowDialog()
                End Using
            End If
            ' Inside the Try, so usage is recorded only when loading and the dialog finish without
            ' an exception.
            eCAAT_UpdateMostUsedFunctions("Reverse Polarity")
        Catch ex As Exception
            ' The progress bar is closed here as well, because an exception inside
            ' LoadGlobalVariables would otherwise leave it open.
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This sits outside the Try, so it runs after the dialog and also after a caught
        ' exception.
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub

End Class

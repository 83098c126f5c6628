' Saves Excel workbooks in one of three ways, chosen by the form's radio buttons: a timestamped
' copy of the active workbook, a save of every open workbook that is visible and writable, or
' saving and closing all workbooks before quitting Excel. The OK handler turns off alerts and
' screen updating and starts a progress bar before the chosen branch runs, and ends the bar and
' turns both settings back on afterwards. The help button and the load handler choose a help topic
' or a QuickTip title from shared state flags, and the QuickTip button shows a tip dialog.
Option Compare Text

Public Class Frm_SaveWorkBooks

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        ' Alerts are off so that SaveCopyAs and Close(True) write files without Excel asking the
        ' user anything.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Call STartProgressBar()
        Try
            Dim filesave As String
            If Rb_SaveCopy.Checked = True Then
                Try
                    Call LoadGlobalVariables()

                    'Example 15_08:CHecking Save option corresponding the tool is selected or not 
                    If CheckVal = 1 Then
                    Else
                        ' A CheckVal of 1 skips the copy entirely; any other value is reset to 0
                        ' before the copy goes ahead.
                        CheckVal = 0
                        'Example 15_08:END

                        If AvailableSheets.Count < 1 Then
                            MessageBox.Show("No sheets available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Exit Sub
                        End If

                        filesave = Nothing
                        filesave = Globals.ThisAddIn.Application.ActiveWorkbook.Path
                        ' The text before the last dot is stamped and the part after it is kept
                        ' as the extension.
                        Dim FileNameArray As String() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                        ' The timestamp parts are not zero-padded, so a name such as Book1.xlsx
                        ' saved at 9:07:03 gets a suffix ending in 9_7_3 directly after Book1. A
                        ' name with no dot splits into one element, so reading FileNameArray(1) on
                        ' the next line throws and the inner Catch shows the error.
                        FileNameArray(0) = FileNameArray(0) & Now.Day & "_" & Now.Month & "_" & Now.Year & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
                        ' The copy is written beside the active workbook. The workbook that stays
                        ' open keeps its own name and unsaved state.
                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(filesave & "\" & FileNameArray(0) & "." & FileNameArray(1) & "")
                    End If
                    ' Usage is recorded under "Save Copy" only after the copy step has finished
                    ' without throwing.
                    Call eCAAT_UpdateMostUsedFunctions("Save Copy")
                    Call EndProgressBar()
                    MessageBox.Show("Workbook copy saved successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    Call EndProgressBar()
                    MessageBox.Show("The workbook copy could not be saved." & vbCrLf & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ElseIf Rb_Save_Continue.Checked = True Then
                Try
                    For Each oWb As Microsoft.Office.Interop.Excel.Workbook In Globals.ThisAddIn.Application.Workbooks
                        ' The workbook's first window is checked, so read-only and hidden
                        ' workbooks are not saved.
                        If oWb.ReadOnly = False And oWb.Windows.Item(1).Visible = True Then
                            oWb.Save()
                        End If
                    Next
                    Call EndProgressBar()
                    MessageBox.Show("All the opened workbook saved successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                End Try
            ElseIf Rb_Save_Close.Checked = True Then
                Try
                    For Each oWb As Microsoft.Office.Interop.Excel.Workbook In Globals.ThisAddIn.Application.Workbooks
                        ' Passing True saves each workbook's changes as it closes. Because alerts
                        ' are off, no save prompt appears.
                        oWb.Close(True)
                    Next
                    Call EndProgressBar()
                    MessageBox.Show("All the opened workbook saved and closed successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                End Try
                ' The form closes and Excel quits even if a close failed, since the Catch above is
                ' empty.
                Me.Close()
                ' Code to quit the application.
                Globals.ThisAddIn.Application.Quit()
                System.GC.Collect()
            End If
            ' Only the save-copy and save-all branches reach here, and both have already ended the
            ' progress bar, so this is a second call.
            Call EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
        ' The settings are turned back on again after the Try, so they are back on whether or not
        ' the block above threw.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        Try
            ' The checks run in a fixed order, so when several flags are set the earliest match
            ' picks the help file and topic.
            If eCTemp = "Yes" Then
                Help.ShowHelp(Me, gReHelpFile_AutoeCPro, HelpNavigator.Topic, "SaveTemplate.html")
            ElseIf eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "SaveWorkbooks.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SaveCopy.html")
            ElseIf TCTemp = "Yes" Then
                Help.ShowHelp(Me, TCTgReHelpFile, HelpNavigator.Topic, "SaveWorkbooks.html")
            ElseIf TCAAT_SelectState = True Then
                Help.ShowHelp(Me, TCAAT_gReHelpFile, HelpNavigator.Topic, "SaveWorkbooks.html")
            Else

                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SaveWorkbooks.html")

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Frm_SaveWorkBooks_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            ' The title is "Save Templates" only when none of the three select states is True and
            ' eCTemp is "Yes". Every other case gives "Save Workbooks".
            QuickTip = "Save Workbooks"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Save Workbooks"
        ElseIf TCAAT_SelectState = True Then
            QuickTip = "Save Workbooks"
        Else
            If eCTemp = "Yes" Then
                QuickTip = "Save Templates"
            ElseIf TCTemp = "Yes" Then
                QuickTip = "Save Workbooks"
            Else
                QuickTip = "Save Workbooks"
            End If
        End If
    End Sub
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Dim objTipOftheDay As Frm_TipOftheDay
        objTipOftheDay = New Frm_TipOftheDay
        ' The tip form is shown modally and disposed as soon as it is closed.
        objTipOftheDay.ShowDialog()
        objTipOftheDay.Dispose()
    End Sub
End Class

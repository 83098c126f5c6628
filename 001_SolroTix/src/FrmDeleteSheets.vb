' Lets the user tick worksheets in a checked list and then delete, copy, format or unfreeze panes
' on them, with the action chosen by SheetOptions before the form is shown. Load fills the list
' from AvailableSheets, sets the caption and QuickTip, and hides the active sheet for delete and
' copy. The OK handler runs the chosen action sheet by sheet behind a progress window and turns
' Excel's DisplayAlerts or ScreenUpdating off while it works. It then reports success, a failure
' count or an error message, restores those Excel settings and closes the form. Option Compare
' Text makes every string comparison here, such as ActiveSheet.Name <> sheetname,
' case-insensitive.
Option Compare Text

Public Class FrmDeleteSheets
    ''' <summary>
    ''' Selects the action: 0 delete, 1 copy, 2 format, 3 unfreeze. It must be set before the form
    ''' loads. Any other value leaves the caption unchanged, lists the sheets as delete and copy do,
    ''' and makes OK only close the form.
    ''' </summary>
    Public SheetOptions As Integer

    Private Sub FrmDeleteSheets_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception during loading, such as there being no active sheet, falls into the empty
        ' Catch below. The list is then left with whatever names were already added.
        Try

            ' Each mode sets QuickTip and the caption to that mode's label, whichever eCAAT state
            ' flag is set.
            If SheetOptions = 0 Then
                If eCAAT_BI_SelectState = True Then
                    QuickTip = "Delete Sheets"
                ElseIf eCAAT_TS_SelectState = True Then
                    QuickTip = "Delete Sheets"
                Else
                    QuickTip = "Delete Sheets"
                End If
                Me.Text = "Delete Sheets"
            ElseIf SheetOptions = 1 Then
                If eCAAT_BI_SelectState = True Then
                    QuickTip = "Copy Sheets"
                ElseIf eCAAT_TS_SelectState = True Then
                    QuickTip = "Copy Sheets"
                Else
                    QuickTip = "Copy Sheets"
                End If
                Me.Text = "Copy Sheets"
            ElseIf SheetOptions = 2 Then
                If eCAAT_BI_SelectState = True Then
                    QuickTip = "Format Sheets"
                ElseIf eCAAT_TS_SelectState = True Then
                    QuickTip = "Format Sheets"
                Else
                    QuickTip = "Format Sheets"
                End If
                Me.Text = "Format Sheets"
            ElseIf SheetOptions = 3 Then
                If eCAAT_BI_SelectState = True Then
                    QuickTip = "Unfreeze Panes"
                ElseIf eCAAT_TS_SelectState = True Then
                    QuickTip = "Unfreeze Panes"
                Else
                    QuickTip = "Unfreeze Panes"
                End If
                Me.Text = "Unfreeze panes"
            End If
            ' Items are added in AvailableSheets order, and the OK handler later walks the list by
            ' index in that same order.
            For iCount As Integer = 0 To AvailableSheets.Count - 1
                Dim sheetname As String = AvailableSheets(iCount).ToString
                ' Quotes are removed before the trailing $ is trimmed. For "'My Data$'", removing
                ' quotes gives "My Data$" and the trim gives "My Data". Trimming first would leave
                ' the $, because the string would still end in a quote.
                sheetname = sheetname.Replace("'", "")
                sheetname = sheetname.TrimEnd("$")
                ' Format and unfreeze list every sheet, including the active one. Delete and copy
                ' leave out the sheet that is active at load time.
                If (SheetOptions = 2 Or SheetOptions = 3) Then

                    Me.lstAvlFlds.Items.Add(sheetname)
                Else
                    If Globals.ThisAddIn.Application.ActiveSheet.name <> sheetname Then
                        Me.lstAvlFlds.Items.Add(sheetname)
                    End If
                End If
            Next iCount
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ticking or unticking this box applies the same state to the whole list through the shared
    ''' helpers.
    ''' </summary>
    Private Sub ChkSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSelectAll.CheckedChanged
        If (ChkSelectAll.Checked) Then
            SelectAll(lstAvlFlds)
        Else
            UnSelectAll(lstAvlFlds)
        End If
    End Sub

    ''' <summary>
    ''' The state flag picks the help file first and SheetOptions picks the topic second. If both
    ''' flags are true, the BI file wins. The last branch uses the general help file with the same
    ''' Organise.html topics as TS.
    ''' </summary>
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        If eCAAT_BI_SelectState = True Then
            If SheetOptions = 0 Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "WorksheetFunctions.html#IDH_DeleteSheet")
            ElseIf SheetOptions = 1 Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "WorksheetFunctions.html#IDH_CopySheet")
            ElseIf SheetOptions = 2 Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "WorksheetFunctions.html#IDH_FormatSheet")
            ElseIf SheetOptions = 3 Then

                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "WorksheetFunctions.html#IDH_Unfreeze")
            End If
        ElseIf eCAAT_TS_SelectState = True Then
            If SheetOptions = 0 Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Organise.html#IDH_DeleteSheet")
            ElseIf SheetOptions = 1 Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Organise.html#IDH_CopySheet")
            ElseIf SheetOptions = 2 Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Organise.html#IDH_FormatSheet")
            ElseIf SheetOptions = 3 Then

                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Organise.html#IDH_Unfreeze")
            End If
        Else
            If SheetOptions = 0 Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Organise.html#IDH_DeleteSheet")
            ElseIf SheetOptions = 1 Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Organise.html#IDH_CopySheet")
            ElseIf SheetOptions = 2 Then
                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Organise.html#IDH_FormatSheet")
            ElseIf SheetOptions = 3 Then

                System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Organise.html#IDH_Unfreeze")

            End If
        End If

    End Sub

    ''' <summary>
    ''' Every mode handles checked items in list order and calls EmptyGlobalVariables and
    ''' EndProgressBar. The form closes on every path except the empty-selection check.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click


        ' This runs before the selection check, so it also runs when nothing is ticked.
        EmptyGlobalVariables()
        ' Counts per-sheet failures in the delete and unfreeze modes. Copy and format stop at the
        ' first error instead.
        Dim count As Integer = 0

        If lstAvlFlds.CheckedItems.Count = 0 Then
            MessageBox.Show("No Sheets selected to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            ' Setting DialogResult to None keeps the dialog open so the user can tick sheets and
            ' try again. No progress window has been shown yet.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If

        If SheetOptions = 0 Then

            Call WINCER_PF.processThread.Show("Deleting the selected worksheets...Please Wait")
            ' Turning DisplayAlerts off stops Excel from asking for confirmation on each
            ' Worksheet.Delete.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Try
                For i As Integer = 0 To lstAvlFlds.Items.Count - 1
                    Try
                        If lstAvlFlds.GetItemChecked(i) = True Then
                            Dim sheetname As String = lstAvlFlds.Items(i).ToString
                            sheetname = sheetname.TrimEnd("$")

                            ' A sheet that is active at this moment is skipped silently and is not
                            ' counted as a failure.
                            If Globals.ThisAddIn.Application.ActiveSheet.Name <> sheetname Then
                                Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(sheetname).delete()
                            End If

                        End If
                    Catch ex As Exception
                        ' A failing sheet, such as a name no longer in the workbook, is counted
                        ' and the loop goes on. For example, with 3 ticked and 1 failing, the
                        ' message reads "1 of the selected sheets could not be deleted."
                        count += 1
                    End Try
                Next
                Call WINCER_PF.processThread.Close()
                If count > 0 Then
                    MessageBox.Show(count & " of the selected sheets could not be deleted.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("Selected sheets have been deleted successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
            End Try

            ' This is reached whether or not the outer Try caught an error, because that Catch is
            ' empty.
            Globals.ThisAddIn.Application.DisplayAlerts = True


        ElseIf SheetOptions = 1 Then

            Call WINCER_PF.processThread.Show("Coping the selected worksheets...Please Wait")

            Globals.ThisAddIn.Application.DisplayAlerts = False
            Try
                For i As Integer = 0 To lstAvlFlds.Items.Count - 1
                    If lstAvlFlds.GetItemChecked(i) = True Then
                        Dim sheetname As String = lstAvlFlds.Items(i).ToString
                        sheetname = sheetname.TrimEnd("$")
                        If Globals.ThisAddIn.Application.ActiveSheet.name <> sheetname Then
                            ' Each copy is placed right after its source sheet. The copies are not
                            ' added to the list, so the loop never copies a copy. An error stops
                            ' the remaining copies, but copies already made are kept.
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(sheetname).Copy(after:=Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(sheetname))

                        End If
                    End If
                Next
                Call WINCER_PF.processThread.Close()
                MessageBox.Show("Selected sheets have been copied successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                Call WINCER_PF.processThread.Close()
                MessageBox.Show("Copying the selected sheets could not be completed: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = True
        ElseIf SheetOptions = 2 Then

            Call WINCER_PF.processThread.Show("Formatting the selected worksheets...Please Wait")
            Dim LocalTagname As String

            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' Activating each sheet changes the active sheet, so the name read from
                ' GlobalVariable1.tabname is kept here and activated again after the loop.
                LocalTagname = GlobalVariable1.tabname
                For i As Integer = 0 To lstAvlFlds.Items.Count - 1
                    If lstAvlFlds.GetItemChecked(i) = True Then


                        Dim sheetname As String = lstAvlFlds.Items(i).ToString
                        sheetname = sheetname.TrimEnd("$")
                        ' The sheet is activated because Select and ActiveWindow.FreezePanes act
                        ' only on the active sheet and window.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(sheetname).activate
                        '#1

                        Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                        ' Selecting row 2 before setting FreezePanes freezes the rows above it, so
                        ' row 1 stays in view. The next steps centre row 1 both ways, make it bold
                        ' and autofit every column.
                        Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                        '#2

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                        '#3
                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                        '#4

                        Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                        '#5

                        Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                        '#6

                        Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        '#7

                    End If
                Next
                ' If the saved name no longer matches a sheet, the Catch below turns
                ' ScreenUpdating back on, closes the progress window and shows the error.
                LocalTagname = LocalTagname.TrimEnd("$")
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(LocalTagname).activate
                Globals.ThisAddIn.Application.ScreenUpdating = True

                Call WINCER_PF.processThread.Close()
                MessageBox.Show("Selected sheets have been formatted successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Call WINCER_PF.processThread.Close()
                MessageBox.Show("Formatting the selected sheets could not be completed: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        ElseIf SheetOptions = 3 Then
            Dim LocalTagname As String

            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' The progress window opens after ScreenUpdating is switched off and inside the
                ' Try, so a failure here goes to the outer Catch.
                Call WINCER_PF.processThread.Show("Unfreeze the panes in the selected worksheets...Please Wait")
                LocalTagname = GlobalVariable1.tabname
                For i As Integer = 0 To lstAvlFlds.Items.Count - 1
                    If lstAvlFlds.GetItemChecked(i) = True Then
                        Try
                            Dim sheetname As String = lstAvlFlds.Items(i).ToString
                            sheetname = sheetname.TrimEnd("$")
                            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(sheetname).activate

                            '#1
                            Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                            ' FreezePanes = False removes any freeze in the window. The steps
                            ' after it give row 1 the same formatting as mode 2, so unfreezing
                            ' also reformats the header row.
                            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = False

                            '#2
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
                            '#3
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                            '#4
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                            '#5
                            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True

                            '#6
                            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                        Catch ex As Exception
                            ' Any failure on one sheet is counted, and the remaining ticked sheets
                            ' are still processed.
                            count += 1
                        End Try

                    End If
                Next
                ' The original sheet is activated again before the results message, in the same
                ' way as in the format mode.
                LocalTagname = LocalTagname.TrimEnd("$")
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(LocalTagname).activate
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Call WINCER_PF.processThread.Close()
                EndProgressBar()
                If count > 0 Then
                    MessageBox.Show(count & " of the selected sheets could not be processed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Else
                    MessageBox.Show("Selected sheets have been unfreeze panes successfully.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                ' This outer Catch restores screen updating and closes the progress window without
                ' showing a message.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Call WINCER_PF.processThread.Close()
            End Try

        End If
        EndProgressBar()

        ' The form is closed first and the Excel settings are reset afterwards. This makes
        ' DisplayAlerts and ScreenUpdating true whichever mode ran and however it ended.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Closes the form without changing the workbook.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The Using block disposes the tip form once its modal display returns.
        Using F As New Frm_TipOftheDay
            F.ShowDialog()
        End Using
    End Sub
End Class

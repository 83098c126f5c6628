' Ribbon handlers and helpers that tidy the active worksheet and open the add-in's tool forms.
' RemoveEmptyRows and RemoveEmptyColumns scan the sheet backwards and delete rows or columns with
' no content, asking first on large sheets, while HarmoniseColumnName strips punctuation from the
' header row. The click handlers follow a common sequence: check the OneDrive and
' multiple-instance flags, load global variables, test CheckVal or gCFAllFields, show a modal
' form, record usage, restore Excel display settings and start a background Mixpanel task. Option
' Compare Text makes string comparisons such as File_StoredInOneDrive = "Yes" case-insensitive, so
' "yes" also matches.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools.Ribbon
Imports System.IO
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Alerts and screen updating are switched off here and are not switched back on in this
    ''' method, so the caller has to restore them.
    ''' </summary>
    Private Sub RemoveEmptyRows()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            Dim eCAAT_CurrentSheetName As String
            ' The sheet name is captured once so every later Activate call returns to this same
            ' sheet.
            eCAAT_CurrentSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(eCAAT_CurrentSheetName).Activate()
            Dim eCAAT_dblFieldCount As Long
            Dim eCAAT_intFieldCount As Long
            eCAAT_dblFieldCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

            ' Check the rows is having more than 10000 rows or not.
            If eCAAT_dblFieldCount > 10000 Then
                ' The progress display is ended before the question is asked; if the user answers
                ' No, the method exits with it already closed.
                EndProgressBar()
                Dim msgResult5 = MessageBox.Show("This worksheet has " & eCAAT_dblFieldCount & " rows. Do you want to verify and delete empty row(s). " & vbCrLf & " Click ""Yes"" to delete rows." & vbCrLf & _
                                   " Click ""No"" to exit function.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                ' The Yes branch is empty on purpose and falls through to the deletion loop.
                If msgResult5 = System.Windows.Forms.DialogResult.Yes Then
                ElseIf msgResult5 = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            'Show the Progress BAr Until Worksheet Cell Available

            WINCER_PF.processThread.Show("Removing Empty Rows (If Available)...Please Wait")

            ' Walk from the last row up, because deleting a row shifts the rows below it up, and a
            ' top-down loop would skip the row after each deletion. Rows are addressed from sheet
            ' row 1 up to the last row of the UsedRange.
            For eCAAT_intFieldCount = eCAAT_dblFieldCount + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Row - 1 To 1 Step -1
                ' Re-activating on each pass keeps ActiveSheet pointing at the captured sheet for
                ' the CountA test and the delete. Example: a UsedRange that starts at row 3 and
                ' spans 5 rows gives a loop from 7 down to 1, so rows 1 and 2 above it are tested
                ' too.
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(eCAAT_CurrentSheetName).Activate()
                'if the row is not having any single contents
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.rows(eCAAT_intFieldCount)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Rows(eCAAT_intFieldCount).EntireRow.Delete()
                End If
            Next
            ' Selecting A1 only happens when the loop finishes without an exception.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
        Catch ex As Exception
            EndProgressBar()
        End Try
        EndProgressBar()
    End Sub


    ''' <summary>
    ''' Mirrors RemoveEmptyRows for columns, but the confirmation is asked when there are more than
    ''' 50 columns.
    ''' </summary>
    Private Sub RemoveEmptyColumns()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try

            Dim eCAAT_CurrentSheetName As String
            Dim eCAAT_dblFieldCount As Long
            Dim eCAAT_intFieldCount As Long
            eCAAT_CurrentSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(eCAAT_CurrentSheetName).Activate()
            eCAAT_dblFieldCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(eCAAT_CurrentSheetName).Activate()
            Dim RemoveRange_address As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.address
            ' Check the column is having more than 50 Columns Or Not
            If eCAAT_dblFieldCount > 50 Then
                EndProgressBar()
                Dim msgResult6 = MessageBox.Show("This worksheet has " & eCAAT_dblFieldCount & " columns. Do you want to verify and delete empty column(s). " & vbCrLf & " Click ""Yes"" to delete columns." & vbCrLf & _
                                   " Click ""No"" to exit function.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If msgResult6 = System.Windows.Forms.DialogResult.Yes Then
                ElseIf msgResult6 = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            'Show the Progress BAr Until Worksheet Cell Available
            WINCER_PF.processThread.Show("Removing Empty Columns...Please Wait")

            ' Columns are walked right to left for the same reason as rows. Example: a UsedRange
            ' starting at column C (3) with 4 columns gives 6 down to 1.
            For eCAAT_intFieldCount = eCAAT_dblFieldCount + Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Column - 1 To 1 Step -1
                Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(eCAAT_CurrentSheetName).Activate()
                'if the column is not having any single contents
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(eCAAT_intFieldCount)) = 0 Then
                    Globals.ThisAddIn.Application.ActiveSheet.Columns(eCAAT_intFieldCount).EntireColumn.Delete
                End If
            Next
            'Column Filter Has Been Injected In This Sheet So Remove It 
            Try
                ' ShowAllData raises an error when no filter is applied; the inner Catch stops
                ' that from reaching the outer handler, but the A1 selection on the next line is
                ' then skipped.
                Globals.ThisAddIn.Application.ActiveSheet.AutoFilter.ShowAllData
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).select()
            Catch ex As Exception
                EndProgressBar()
            End Try
        Catch ex As Exception
            EndProgressBar()
        End Try
        EndProgressBar()
    End Sub

    ''' <summary>
    ''' Only row 1 is rewritten, from column 1 up to the UsedRange column count, whichever column
    ''' the UsedRange starts at.
    ''' </summary>
    Private Sub HarmoniseColumnName()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try

            ' Get the columns
            WINCER_PF.processThread.Show("Harmonising Column Names...Please Wait")
            Dim eCAAT_L As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            For eCAAT_ReplaceColName As Long = 0 To eCAAT_L - 1
                ' Assigning the cell value to a String converts numeric headers to text.
                Dim ColName As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, eCAAT_ReplaceColName + 1).value
                ' Check If Empty
                If ColName <> Nothing Then
                    ' Everything except ASCII letters, digits and underscore is removed, e.g.
                    ' "Invoice No." becomes "InvoiceNo"; the pattern is explicit, so Option
                    ' Compare Text does not affect it.
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, eCAAT_ReplaceColName + 1).value = Regex.Replace(ColName, "[^A-Za-z0-9_]", "")
                End If
            Next

        Catch ex As Exception
            EndProgressBar()
        End Try
        EndProgressBar()
    End Sub


    ''' <summary>
    ''' Any exception from loading, the form or the usage record is swallowed, and the Excel display
    ''' settings are still restored afterwards.
    ''' </summary>
    Private Sub Mnu_SampleFunction_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs)
        Try
            LoadGlobalVariables()
            Dim frmSampleFunction As New Frm_SampleFunction
            frmSampleFunction.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Sample Function")
        Catch ex As Exception

        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub Mnu_TrimAndClean_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_TrimAndClean.Click

        Try
            ' An exception thrown during the check is ignored and processing continues as if
            ' neither flag were set.
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then

                Exit Sub
            End If


        Catch ex1 As Exception

        End Try
        ' GFName takes the menu label before LoadGlobalVariables runs.
        GFName = Mnu_TrimAndClean.Label
        Try
            WINCER_PF.processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            EndProgressBar()
            ' When CheckVal is 1 the form is skipped and the progress window is closed; otherwise
            ' CheckVal is reset to 0 and the form opens.
            If CheckVal = 1 Then
                EndProgressBar()
                WINCER_PF.processThread.Close()
            Else
                CheckVal = 0
                Dim frmTrimAndClean As New Frm_TrimAndClean
                frmTrimAndClean.ShowDialog()
            End If
        Catch ex As Exception
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ' Usage is recorded whether the form was shown, skipped or failed with an exception.
        eCAAT_UpdateMostUsedFunctions(Mnu_TrimAndClean.Label)

        ExcelDisplayAndScreenupdationTrueStatus()
        '---------Mixpanel Report ---

        Try
            ' The Task runs independently; this Try only covers creating and starting it, not
            ' errors raised inside Add_MixPanel.
            Dim Tsk As New Task(Function() Add_MixPanel(Mnu_TrimAndClean.Label, Group_Curate.Label, Mnu_Transform.Label))
            Tsk.Start()
        Catch
        End Try

    End Sub

    Private Sub Mnu_eC_ReleaseNote_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_eC_ReleaseNote.Click
        Try
            ' The notes file is deleted first, so the Else branch normally runs and rewrites it
            ' from the embedded resource each time.
            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Ent_Release_Notes.txt") Then
                File.Delete(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Ent_Release_Notes.txt")
            End If
            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Ent_Release_Notes.txt") Then
                Process.Start(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Ent_Release_Notes.txt")
            Else
                SavefromResources_BatFile(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Ent_Release_Notes.txt", My.Resources.eCAAT_Ent_Release_Notes)
                ' Process.Start on a .txt path opens it in the program associated with that file
                ' type.
                Process.Start(pfFolderPath & "\PRISAREX\eCAAT\eCAAT_Ent_Release_Notes.txt")
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Mnu_Compute4Conditions_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Compute4Conditions.Click


        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then

                Exit Sub
            End If


        Catch ex1 As Exception

        End Try

        Try
            LoadGlobalVariables()
            ' Header cleanup runs before the checks below; if it sets CloseForm to "True", the
            ' handler leaves early, skipping usage and Mixpanel.
            RemovingSpecialCharctersFromColumnName()
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            ' CheckVal = 1 jumps to the close label, so the form is skipped but the select state
            ' reset and the usage record still happen.
            If CheckVal = 1 Then
                EndProgressBar()
                GoTo close
            End If
            EndProgressBar()
            CheckVal = 0
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ExcelDisplayAndScreenupdationTrueStatus()
                ' This exit skips the usage record below.
                Exit Sub
            End If
            Dim frm_C4 As New Frm_Compute4Conditions
            frm_C4.ShowDialog()
' Reached after the form closes or by the GoTo above.
close:
            eCAAT_Pro_SelectState = False
            eCAAT_UpdateMostUsedFunctions("Compute4Conditions")
        Catch

        End Try

        ExcelDisplayAndScreenupdationTrueStatus()

        'Mixpanel report
        Try
            ' The early exits above return before this point, so they send no Mixpanel event.
            Dim Tsk As New Task(Function() Add_MixPanel(Mnu_Compute4Conditions.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
            Tsk.Start()
        Catch

        End Try
    End Sub

    Private Sub Mnu_ValidateMobileNumber_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_ValidateMobileNumber.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then

                Exit Sub
            End If


        Catch ex1 As Exception

        End Try
        Try
            WINCER_PF.processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()

            ' In the CheckVal = 1 case only the progress bar is closed; the usage record below
            ' still runs.
            If CheckVal = 1 Then
                EndProgressBar()

            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    ' This exit skips the usage record, the final display restore call and the
                    ' Mixpanel event.
                    Exit Sub
                End If


                Dim Frm_VM As New Frm_ValidateMobileNos
                Frm_VM.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Validate Mobile No.")
        Catch

        End Try
        ExcelDisplayAndScreenupdationTrueStatus()

        'Mixpanel Report
        Try
            ' The event name is prefixed with "Validate - ", unlike the other handlers, which send
            ' the bare label.
            Dim Tsk As New Task(Function() Add_MixPanel("Validate - " & Mnu_ValidateMobileNumber.Label, Group_Investigate.Label, Mnu_Templates.Label))
            Tsk.Start()
        Catch

        End Try
    End Sub

End Class

' Holds ribbon click handlers for highlight, save, age-calculator and read-aloud commands. The
' highlight and age commands share one flow. Verify_WhetherFileSavedInOneDrive sets two flags, and
' either flag being "Yes" stops the command. LoadGlobalVariables then runs, and CheckVal decides
' whether a dialog opens. Screen updating is restored, and the menu, group and parent labels go to
' Add_MixPanel on a background task. The two read-aloud handlers first save an undo copy of the
' active workbook into a per-user folder, then speak cells. Empty Catch blocks swallow every
' error, so a failing step silently skips the rest of its Try block.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools.Ribbon
Imports System.IO
Imports Microsoft.Office.Core
Imports System.Windows.Forms.DataVisualization.Charting
Imports WINCER_PF
Imports System.Windows

Partial Public Class Ribbon1
    Inherits RibbonBase

    ''' <summary>
    ''' If Verify_WhetherFileSavedInOneDrive throws, the flag test is skipped and the command
    ''' carries on. The Exit Sub inside this Try leaves the whole method, so no later step or usage
    ''' report runs.
    ''' </summary>
    Private Sub Mnu_highlightSpecificValue_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_highlightSpecificValue.Click
        Try
            Verify_WhetherFileSavedInOneDrive()

            ' VB's Or does not short-circuit, so both flags are compared every time.
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If

        Catch ex As Exception
        End Try
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            ' A CheckVal of 1 only closes the progress window and opens no dialog. Any other value
            ' is reset to 0 before the dialog opens.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                Dim obj = New Frm_HighlightSpecificValue
                obj.ShowDialog()
            End If
        Catch ex As Exception
        End Try

        ' This runs after both branches, and also after an exception, because the Try above
        ' swallows it.
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' The task is not awaited. This Catch only sees errors raised while starting it, not
            ' errors thrown inside Add_MixPanel.
            Dim myTask = Task.Run(Function() Add_MixPanel(Mnu_highlightSpecificValue.Label, Group_Curate.Label, Mnu_Highlight.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the specific-value command, but it opens Frm_BlankwithInvisibleSpace.
    ''' </summary>
    Private Sub Mnu_HighlightBlankwithInvisibleSpace_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_HighlightBlankwithInvisibleSpace.Click
        Try
            Verify_WhetherFileSavedInOneDrive()

            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If

        Catch ex As Exception
        End Try
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                Dim obj = New Frm_BlankwithInvisibleSpace
                obj.ShowDialog()
            End If
        Catch ex As Exception
        End Try

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Dim myTask = Task.Run(Function() Add_MixPanel(Mnu_HighlightBlankwithInvisibleSpace.Label, Group_Curate.Label, Mnu_Highlight.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any exception, such as a workbook with no windows failing Windows(1), ends the loop, and the
    ''' remaining workbooks go unsaved.
    ''' </summary>
    Private Sub Mnu_SaveWorkbooks_Click(sender As Object, e As RibbonControlEventArgs)
        Try
            For Each wb As Excel.Workbook In Globals.ThisAddIn.Application.Workbooks
                ' Saves only workbooks that are not read-only and whose first window is
                ' visible.
                If Not wb.ReadOnly And wb.Windows(1).Visible = True Then
                    wb.Save()
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Every open workbook except the active one is closed with its changes saved. An error on one
    ''' workbook stops the loop for the rest.
    ''' </summary>
    Private Sub Mnu_SaveAndCloseWorkbooks_Click(sender As Object, e As RibbonControlEventArgs)
        Try
            For Each wb As Excel.Workbook In Globals.ThisAddIn.Application.Workbooks
                If wb IsNot Globals.ThisAddIn.Application.ActiveWorkbook Then
                    wb.Close(True)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the highlight commands, this one also strips special characters from column names and
    ''' may stop early on CloseForm or on an empty gCFDate.
    ''' </summary>
    Private Sub Mnu_AgeCalculator_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_AgeCalculator.Click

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
            ' A "True" value ends the command before the date check, skipping the usage report.
            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' An empty gCFDate stops the command with a message. This Exit Sub also skips the
                ' usage report.
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If

                ' The form opens only when CheckVal is not 1 and gCFDate holds at least one entry.
                Dim obj = New Frm_GetAge
                obj.ShowDialog()
            End If
        Catch ex As Exception
        End Try

        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Dim myTask = Task.Run(Function() Add_MixPanel(Mnu_AgeCalculator.Label, Group_Investigate.Label, Mnu_Templates.Label))
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Btn_SelectedRange_Click(sender As Object, e As RibbonControlEventArgs)
        Try
            ' Both are cleared first, so a failed copy never leaves a previous command's undo path
            ' in place. If the split fails, UndoFileName already holds the new name while
            ' UndoFileLocation stays Nothing.
            UndoFileLocation = Nothing
            UndoFileName = Nothing

            Try

                ' Environment.UserName gives each Windows user a separate undo folder.
                Dim UploadPath = "C:\ProgramData\PRISAREX\eCAAT\" + Environment.UserName + "\" + "UndoFiles"

                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                Dim Extension As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString()

                ' The name is split at its last dot, so
                ' "Audit.xlsx" gives "Audit_undo.xlsx". With no dot, Extarr(1) raises an error,
                ' the inner Catch swallows it, no undo copy is made, and reading aloud still runs.
                Dim Extarr() As String = System.Text.RegularExpressions.Regex.Split(Extension, "\.(?=[^.]*$)")

                ' For example, "Q1.Report.xlsm" splits into "Q1.Report" and "xlsm", giving
                ' Q1.Report_undo.xlsm.
                Extarr(0) = Extarr(0) + "_undo"

                ' File.Delete does nothing when the file is absent but throws when the folder is
                ' missing; in that case SaveCopyAs is skipped.
                System.IO.File.Delete(UploadPath + "\" + Extarr(0) + "." + Extarr(1))

                UndoFileLocation = (UploadPath + "\" + Extarr(0) + "." + Extarr(1)) & ""

                ' SaveCopyAs writes the copy without changing the active workbook's own name or
                ' path.
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)

            Catch ex As Exception
            End Try

            ' Screen updating is switched back on after the outer Try, so it is restored even when
            ' speaking fails.
            Globals.ThisAddIn.Application.ScreenUpdating = False

            Try

                ' CountA counts non-empty cells, so a selection of only blank cells gets the
                ' message instead of speech.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.Selection) = 0 Then
                    Windows.Forms.MessageBox.Show("Please select the range to read aloud.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Globals.ThisAddIn.Application.Selection.Speak()
                End If

            Catch ex As Exception
            End Try

        Catch ex As Exception
        End Try

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub btn_Workbook_Click(sender As Object, e As RibbonControlEventArgs)
        Try
            UndoFileLocation = Nothing
            UndoFileName = Nothing

            Try

                Dim UploadPath = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\" & "UndoFiles"

                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                Dim Extension As String = Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString()

                Dim Extarr() As String = System.Text.RegularExpressions.Regex.Split(Extension, "\.(?=[^.]*$)")

                Extarr(0) = Extarr(0) & "_undo"

                System.IO.File.Delete(UploadPath & "\" & Extarr(0) & "." & Extarr(1))

                UndoFileLocation = (UploadPath & "\" & Extarr(0) & "." & Extarr(1)) & ""

                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)

            Catch ex As Exception
            End Try

            Globals.ThisAddIn.Application.ScreenUpdating = False

            Try

                ' The test looks at the current selection, not the workbook. An empty selection
                ' shows the message even when other sheets hold data.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.Selection) = 0 Then
                    Windows.Forms.MessageBox.Show("Please select the range to read aloud.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    Dim NoOfWorkSheets As Integer
                    Dim counter As Integer
                    Dim mySheets As New ArrayList
                    Dim Tempstring As String = Nothing
                    Dim rngBR As Excel.Range

                    ' Sheet names are collected before the loop, and each sheet is then looked up
                    ' by name while activating it.
                    NoOfWorkSheets = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Count

                    For counter = 1 To NoOfWorkSheets
                        mySheets.Add(Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(counter).Name)
                    Next

                    For counter = 0 To mySheets.Count - 1
                        Tempstring = mySheets(counter).ToString()

                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Tempstring).Activate()

                        rngBR = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

                        ' The used range is selected because Speak is called on Selection. Each
                        ' sheet is read in tab order.
                        rngBR.Select()

                        Globals.ThisAddIn.Application.Selection.Speak()
                    Next

                    ' A1 is selected on the last sheet activated, which is left as the active
                    ' sheet.
                    Globals.ThisAddIn.Application.Range("A1:A1").Select()
                End If

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

        ' Unlike the selected-range command, this handler sets only ScreenUpdating and does not
        ' set DisplayAlerts.
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

End Class

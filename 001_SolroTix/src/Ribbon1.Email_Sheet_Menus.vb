' Ribbon menu click handlers that open validation, extraction, comparison and copy forms, or
' delete rows and objects straight from the active sheet. Most handlers follow one sequence: they
' check the storage and instance flags, prepare shared column data, do their work, call
' ExcelDisplayAndScreenupdationTrueStatus, and post a usage event in the background. Option
' Compare Text makes every string = comparison here case-insensitive, so flags such as "Yes" or
' "True" match in any casing. The state these handlers share lives in module-level values:
' File_StoredInOneDrive and Multiple_InstanceStatus after the OneDrive check, CheckVal and
' gCFAllFields after LoadGlobalVariables, and CloseForm after
' RemovingSpecialCharctersFromColumnName.
Option Compare Text

Imports System.Net.Http
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Ribbon
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Text.RegularExpressions
Imports WINCER_PF
Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Opens the domain validation form modally once shared column data is loaded and at least one
    ''' field exists.
    ''' </summary>
    Private Sub Mnu_ValidateDomain_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_ValidateDomain.Click
        ' An exception thrown during the storage check is swallowed, so the handler goes on as if
        ' neither flag were set.
        Try
            Verify_WhetherFileSavedInOneDrive()
            ' If either shared flag reads "Yes" after the check, the handler returns before
            ' showing any progress or form.
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            ' When CheckVal is 1, only the progress bar is closed and the field-count test is
            ' skipped. Any other value is reset to 0, and an empty gCFAllFields list ends the
            ' handler.
            If (CheckVal = 1) Then : EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If (gCFAllFields.Count = 0) Then
                    MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
            End If
            ' ShowDialog blocks until the user closes the form, and Using disposes it afterwards.
            Using frmDomain As New Frm_ValidateDomain()
                frmDomain.ShowDialog()
            End Using
            ' Usage is recorded only when loading and the dialog finish without an exception,
            ' because an error jumps straight to the empty Catch.
            Call eCAAT_UpdateMostUsedFunctions("Validate Domain")
        Catch ex As Exception

        End Try

        ' Runs on both the success and the exception paths, but not on the early exits above,
        ' which call it themselves before leaving.
        Call ExcelDisplayAndScreenupdationTrueStatus()

        'Added for Mixpanel to capture the Sub_menu Usage information
        Try
            ' Task.Run starts the usage post without waiting for it. An exception raised inside
            ' the task stays on the task object, so this Catch only sees failures to start it.
            Task.Run(Function() Add_MixPanel("Validate - " + Mnu_ValidateDomain.Label, Group_Investigate.Label, Mnu_Templates.Label))
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Same guard, load and field-count sequence as the domain handler, ending in the email ID
    ''' validation form.
    ''' </summary>
    Private Sub Mnu_ValidateEmailIds_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_ValidateEmailIds.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If (CheckVal = 1) Then : EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If (gCFAllFields.Count = 0) Then
                    MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Call ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
            End If
            Using frmEmailIds As New Frm_ValidateEmailIds()
                frmEmailIds.ShowDialog()
            End Using
            Call eCAAT_UpdateMostUsedFunctions("Validate Email Ids")
        Catch ex As Exception

        End Try

        Call ExcelDisplayAndScreenupdationTrueStatus()

        'Added for Mixpanel to capture the Sub_menu Usage information
        Try
            Task.Run(Function() Add_MixPanel("Validate - " + Mnu_ValidateEmailIds.Label, Group_Investigate.Label, Mnu_Templates.Label))
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Unlike the validation handlers, this one skips LoadGlobalVariables and the field-count test.
    ''' Only the column-name cleanup and its CloseForm flag decide whether the form opens.
    ''' </summary>
    Private Sub Mnu_InsertMultipleSheets_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_InsertMultipleSheets.Click

        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            RemovingSpecialCharctersFromColumnName()
            ' CloseForm is a string flag, so "True" in any casing stops the handler.
            If (CloseForm = "True") Then Call ExcelDisplayAndScreenupdationTrueStatus() : Exit Sub
            EndProgressBar()


            Using frmInsert As New Frm_InsertMultipleSheets()
                frmInsert.ShowDialog()
            End Using
            Call eCAAT_UpdateMostUsedFunctions("Insert Multiple Copies")
        Catch ex As Exception

        End Try

        Call ExcelDisplayAndScreenupdationTrueStatus()

        'Added for Mixpanel to capture the Sub_menu Usage information
        Try
            Task.Run(Function() Add_MixPanel(Mnu_InsertMultipleSheets.Label, Group_Investigate.Label, Mnu_Templates.Label))
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Loads column data and opens the email extraction form. Its usage event is filed under the
    ''' profile group instead of the investigate group.
    ''' </summary>
    Private Sub Mnu_Extract_EmailID_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_Extract_EmailID.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            processThread.Show("Validating Column Name And Identifying Column Data Type...Please Wait")
            LoadGlobalVariables()
            If (CheckVal = 1) Then : EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' Single-line form of the empty-field test: show the message, restore the display,
                ' then exit.
                If (gCFAllFields.Count = 0) Then MessageBox.Show("No Fields Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Call ExcelDisplayAndScreenupdationTrueStatus() : Exit Sub
            End If
            Using frmExtract As New Frm_ExtractEmailID()
                frmExtract.ShowDialog()
            End Using
            Call eCAAT_UpdateMostUsedFunctions("Extract Email ID")
        Catch ex As Exception

        End Try
        Call ExcelDisplayAndScreenupdationTrueStatus()

        'Added for Mixpanel to capture the Sub_menu Usage information
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Extract_EmailID.Label, Group_Profile.Label, Mnu_ProfileDetails.Label))
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The form is shown modelessly with Show, so this handler returns right away and restores the
    ''' display while the form is still open.
    ''' </summary>
    Private Sub Mnu_SearchAndRun_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_SearchAndRun.Click
        Dim frm As Frm_Search_and_Run_eCAAT_BI_TS
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception
        End Try

        ' Set before the guarded block, so it is reset on every click that gets past the storage
        ' check.
        ECP_eLambda_Status = "False"

        Try
            ' Every search-run flag is cleared to "False" before the form opens, so the form
            ' starts without a mode left over from an earlier run.
            SCAAT_SearchRun = "False"
            eCPro_SearchRun = "False"
            TCAAT_SearchBtn = "False"
            eCAATBI_SearchRun = "False"
            eCAATTS_SearchRun = "False"
            frm = New Frm_Search_and_Run_eCAAT_BI_TS()
            frm.Show()

        Catch ex As Exception
        End Try

        Call ExcelDisplayAndScreenupdationTrueStatus()
        'Added for Mixpanel to capture the Sub_menu Usage information
        Try : Task.Run(Function() Add_MixPanel(Mnu_SearchAndRun.Label, Group_Utilities.Label, "")) : Catch ex As Exception : End Try

    End Sub
    ''' <summary>
    ''' Runs both LoadGlobalVariables and the column-name cleanup. The compare form opens only on
    ''' the branch where CheckVal is not 1.
    ''' </summary>
    Private Sub Mnu_CompareSheet_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_CompareSheet.Click

        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception
        End Try
        Try
            Call LoadGlobalVariables()
            Call RemovingSpecialCharctersFromColumnName()
            If (CloseForm = "True") Then Call ExcelDisplayAndScreenupdationTrueStatus() : Exit Sub
            If (CheckVal = 1) Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                ' With no fields, the handler restores the display and exits before
                ' DemoLic_ValidationMsg and the form are reached.
                If (gCFAllFields.Count = 0) Then MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Call ExcelDisplayAndScreenupdationTrueStatus() : Exit Sub
                DemoLic_ValidationMsg()
                Try
                    Using frmCompare As New Frm_CompareSheets_Changes()
                        frmCompare.ShowDialog()
                    End Using
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception

        End Try


        ' Sits outside the Try, so usage is recorded even after an exception or when CheckVal was
        ' 1. Only the early exits skip it.
        Call eCAAT_UpdateMostUsedFunctions("Compare Sheet")
        Call ExcelDisplayAndScreenupdationTrueStatus()

        'Added for Mixpanel to capture the Sub_menu Usage information
        Try
            Task.Run(Function() Add_MixPanel("Comparative -" + Mnu_CompareSheet.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Mnu_TopXRows_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_TopXRows.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception
        End Try
        ' Both undo values are cleared first. If saving the copy fails, they stay Nothing or hold
        ' only the workbook name, never a path left from an earlier run.
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim ufl As String = Nothing
            ufl = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            ' Splitting at the last "." gives two parts, so "Sales.xlsx" gives the undo copy
            ' "Sales_undo.xlsx" in the per-user UndoFiles folder.
            Dim wkbn() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            ' The regex splits only at the last dot. A workbook name with no dot gives a single
            ' element, so wkbn(1) throws, the empty Catch absorbs it, and no undo copy is written.
            wkbn(0) = wkbn(0) + "_undo"
            ' File.Delete does nothing for a missing file, so the first run goes straight to
            ' SaveCopyAs. A missing UndoFiles folder throws instead.
            File.Delete(ufl + "\" + wkbn(0) & "." & wkbn(1))
            UndoFileLocation = ufl + "\" + wkbn(0) & "." & wkbn(1) & "" : Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
        End Try

        Try
            ' Chr(13) + Chr(10) breaks the message onto a new line. Answering No skips the
            ' deletion but still records usage below.
            If MessageBox.Show("Deletes the specified Top Number of rows in the current sheet." + Chr(13) + Chr(10) + " Undo Operations is not Possible. Do you want to continue.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then
                Dim tnr As String
                Do
                    tnr = Nothing
                    ' InputBox returns an empty string on Cancel. IsNumeric rejects it, so Cancel
                    ' lands in the retry-or-quit prompt rather than leaving directly.
                    tnr = InputBox("Enter the Top 'X' Rows to delete.", "Delete Top 'X' Rows", 0)
                    If Not IsNumeric(tnr) Then
                        If (MessageBox.Show("Specify the numeric value to continue." + Chr(13) + Chr(10) + " Click cancel to close this function.", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK) Then : Continue Do
                        Else : Call ExcelDisplayAndScreenupdationTrueStatus() : Exit Sub : End If
                    End If
                    ' Display updating is switched off before the rows are deleted, and each exit
                    ' path switches it back on.
                    Call ExcelDisplayAndScreenupdationFalseStatus()
                    If tnr = Nothing And Len(tnr) = 0 Then : Call EndPrb()
                        If (MessageBox.Show("Specify Top Number of rows to Remove. " + Chr(13) + Chr(10) + " Click cancel to close this function.", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK) Then : Continue Do
                        Else : Call ExcelDisplayAndScreenupdationTrueStatus() : Exit Sub : End If
                    End If
                    Exit Do
                Loop

                ' CInt rounds fractions to the nearest even integer: "2.5" gives 2 and "3.7" gives
                ' 4. A value too large for Integer throws OverflowException, which the Catch below
                ' reports.
                Dim cr As Integer = CInt(tnr)
                ' Deleting from row cr down to row 1 keeps the indexes of the rows still to be
                ' deleted from shifting. For 3, rows 3, 2 and 1 go in turn. Zero or a negative
                ' number leaves the sheet unchanged.
                For r As Integer = cr To 1 Step -1
                    Globals.ThisAddIn.Application.ActiveSheet.rows(r).entirerow.delete
                Next
                ' The workbook is saved at once, so the only way back to the earlier state is the
                ' copy saved at UndoFileLocation.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Call ExcelDisplayAndScreenupdationTrueStatus()
            End If


            Call eCAAT_UpdateMostUsedFunctions("Top 'X' Rows")
        Catch ex As Exception

            Call ExcelDisplayAndScreenupdationTrueStatus()
            ' Only this handler shows the exception text to the user; the others fail silently.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

        Call ExcelDisplayAndScreenupdationTrueStatus()

        'Added for Mixpanel to capture the Sub_menu Usage information
        Try
            Task.Run(Function() Add_MixPanel(Mnu_TopXRows.Label, Group_Curate.Label, Mnu_Cells.Label))
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Saves the same kind of undo copy, then removes pictures, shapes, OLE objects and drawing
    ''' objects from the active sheet and saves the workbook.
    ''' </summary>
    Private Sub Mnu_DeleteObjectsImages_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles Mnu_DeleteObjectsImages.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If (File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes") Then Exit Sub
        Catch ex As Exception
        End Try
        UndoFileLocation = Nothing
        UndoFileName = Nothing
        Try
            Dim ufl As String = Nothing
            ufl = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Dim wkbn() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
            wkbn(0) = wkbn(0) + "_undo"
            File.Delete(ufl + "\" + wkbn(0) & "." & wkbn(1))
            UndoFileLocation = ufl + "\" + wkbn(0) & "." & wkbn(1) & "" : Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
        Catch ex2 As Exception
        End Try
        Try
            If MessageBox.Show("This Function deletes the Objects and Images in the current sheet." + Chr(13) + Chr(10) + " Undo Operations is not Possible. Do you want to continue.", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information).Equals(DialogResult.Yes) Then
                Call ExcelDisplayAndScreenupdationFalseStatus()
                ' If any deletion throws, the remaining deletions are skipped, but the save after
                ' this block still runs.
                Try
                    For Each pic In Globals.ThisAddIn.Application.ActiveSheet.Pictures
                        pic.Delete()
                    Next
                    For Each shp In Globals.ThisAddIn.Application.ActiveSheet.Shapes
                        shp.Delete()
                    Next
                    Globals.ThisAddIn.Application.ActiveSheet.OLEObjects.delete
                    Globals.ThisAddIn.Application.ActiveSheet.DrawingObjects.Delete()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Catch ex As Exception
                End Try

                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Call ExcelDisplayAndScreenupdationTrueStatus()
            End If
            Call eCAAT_UpdateMostUsedFunctions("Objects / Images")
        Catch ex As Exception

            Call ExcelDisplayAndScreenupdationTrueStatus()

        End Try
        Call ExcelDisplayAndScreenupdationTrueStatus()

        'Added for Mixpanel to capture the Sub_menu Usage information
        Try
            Task.Run(Function() Add_MixPanel(Mnu_DeleteObjectsImages.Label, Group_Curate.Label, Mnu_Cells.Label))
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Deleting any existing PDF first means the Else branch runs, rewriting the file from the
    ''' embedded resource before Process.Start opens it with the default PDF program.
    ''' </summary>
    Private Sub Mnu_tCAAT_Guidelines_Click(sender As Object, e As RibbonControlEventArgs)
        Try

            If File.Exists(pfFolderPath + "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf") Then File.Delete(pfFolderPath + "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf")
            If File.Exists(pfFolderPath + "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf") Then
                Process.Start(pfFolderPath + "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf")

            Else
                SavefromResources(pfFolderPath + "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf", My.Resources.Guidelines_for_Using_eCAAT)
                Process.Start(pfFolderPath + "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf")
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class

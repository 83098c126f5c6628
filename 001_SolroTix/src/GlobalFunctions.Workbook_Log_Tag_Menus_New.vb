' Menu handlers for an Excel add-in, grouped into File, Run and Tag menus. Each handler opens a
' dialog or calls a shared routine, then passes a label to eCAAT_UpdateMostUsedFunctions. The Tag
' handlers call LoadGlobalVariables first, then check the shared CheckVal, gCFAllFields and
' gCFTotalRows before they tag anything. That call must come before the checks because the checks
' read the shared state. Most handlers wrap their body in a Try with an empty Catch, so any
' exception ends the handler silently and skips the usage record.
Option Compare Text
Imports SolroTix.GlobalVariable1
Imports Microsoft.Office.Interop.Excel
Imports System.IO

Partial Public Class GlobalFunctions
#Region "Menu"

#Region "File"

    ''' <summary>
    ''' There is no Try here, so an exception from eCAAT_IndexSheets reaches the caller, and the
    ''' usage label is recorded only after indexing returns normally.
    ''' </summary>
    Public Shared Sub IndexSheets_Click_New()
        eCAAT_IndexSheets()
        eCAAT_UpdateMostUsedFunctions("Index Sheets")
    End Sub

    Public Shared Sub Mnu_IndexWorkBook_Click_New()
        Dim RepCntrlAll1 As New FrmIndexWorkBook
        RepCntrlAll1.ShowDialog()
        eCAAT_UpdateMostUsedFunctions("Index WorkBooks")
    End Sub

    ''' <summary>
    ''' Looks for eCAAT.xls in the user's Documents folder. The usage label at the end is recorded
    ''' whether the file was found or only the message was shown.
    ''' </summary>
    Public Shared Sub Mnu_OpenWorkBook_Click_New()
        Dim TempPath As String
        TempPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        If Not File.Exists(TempPath + "\eCAAT.xls") Then
            MessageBox.Show("Use the Index Workbook function to create an indexed workbook first and try again", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Globals.ThisAddIn.Application.Workbooks.Open(TempPath + "\eCAAT.xls")
        End If
        eCAAT_UpdateMostUsedFunctions("Open WorkBook")
    End Sub

    Public Shared Sub Mnu_Import_File_Folder_Listings_Click_New()
        Try
            Dim RepCntrlAll1 As New FrmImportFolderAndFileListings
            RepCntrlAll1.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Import Filelist")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' LoadResultsInformation fills DGVResults before the dialog is shown, so the row count tells
    ''' whether there is anything to display. With zero rows the form is disposed and the handler
    ''' exits without recording usage.
    ''' </summary>
    Public Shared Sub Mnu_eCAAT_ActivitiesLog()
        Try

            Dim FrmActivitiesLog As New Frm_eCAAT_ActivitiesLog
            FrmActivitiesLog.LoadResultsInformation()
            If FrmActivitiesLog.DGVResults.RowCount = 0 Then
                MessageBox.Show("Activities Log not available.")
                FrmActivitiesLog.Dispose()
                Exit Sub
            Else
                FrmActivitiesLog.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Activities Log")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The recent-files list is checked before the form is built, so an empty history only shows a
    ''' message and records no usage.
    ''' </summary>
    Public Shared Sub Mnu_Workbook_History_Click_New()
        If Globals.ThisAddIn.Application.RecentFiles.Count < 1 Then
            MessageBox.Show("No Files Found in the History", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim RepCntrlAll1 As New FrmWorkbookHistory
        RepCntrlAll1.ShowDialog()
        eCAAT_UpdateMostUsedFunctions("Workbook History")
    End Sub

    Public Shared Sub Mnu_AuditLog_Click_New()
        Try
            Dim obj As New FrmNewAuditLog
            ' The buttons are set before ShowDialog because the modal call blocks until the form
            ' closes. This entry point hides Clear and shows View.
            obj.CmdClear.Visible = False
            obj.CmdView.Visible = True
            obj.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Log Files (Audit Log)")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_OrganizationView_Click_New()
        Try
' This label marks the start of a retry loop. Each pass builds a new details form and reloads its
' rows with Initial_Details.
CheckOrgann1:
            Dim FrmOrgDetails = New Frm_OrganizationDetails()
            FrmOrgDetails.Initial_Details()
            If FrmOrgDetails.dgv_OrganizationDetails.Rows.Count > 0 Then
                FrmOrgDetails.ShowDialog()
            Else
                If MessageBox.Show("Organization Details is not Available. " & vbNewLine & " Create Organization First. Do you want to create now?", ApplicationName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                    Dim FrmOrg_New As New Frm_OrganizationCreation
                    FrmOrg_New.ShowDialog()
                    FrmOrg_New.Dispose()
                    ' Once the creation form closes, control jumps back to reload the details. The
                    ' prompt comes back until rows exist or the user picks Cancel, and Cancel
                    ' exits without recording usage.
                    GoTo CheckOrgann1
                Else
                    Exit Sub
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Enterprise Info")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_SystemInfo_Click()
        Dim FrmSysInfo As New Frm_SystemInfo
        FrmSysInfo.ShowDialog()
        eCAAT_UpdateMostUsedFunctions("System Info")
    End Sub

    Public Shared Sub Mnu_LicenseInfo_Click()
        Dim FrmLicenseInfo As New Frm_LicenseInfo
        FrmLicenseInfo.ShowDialog()
        eCAAT_UpdateMostUsedFunctions("License Info")
    End Sub

#End Region

#Region "Run"

    ''' <summary>
    ''' Uses the same pattern as the activities log. Dgv_Sch_AutoRun is filled by
    ''' LoadResultsInformation_AutoRun, and with no rows the form is disposed and the handler exits
    ''' before ShowDialog.
    ''' </summary>
    Public Shared Sub Mnu_ReRunTask_Click_New()
        Try
            Dim Frm_ReRunTask As New Frm_eCAAT_NewRerun
            Frm_ReRunTask.LoadResultsInformation_AutoRun()
            If Frm_ReRunTask.Dgv_Sch_AutoRun.RowCount = 0 Then
                MessageBox.Show("No Task(s) available.")
                Frm_ReRunTask.Dispose()
                Exit Sub
            Else
                Frm_ReRunTask.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Rerun Tasks")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_Refresh_Click_New()
        Try
            ' The form is loaded and refreshed but never shown in this handler. The "Refresh"
            ' label is still recorded once both calls return.
            Dim frm As New Frm_RerunTasks
            frm.LoadResultsInformation()
            frm.Refresh()
            eCAAT_UpdateMostUsedFunctions("Refresh")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Menu_OpenSampleData_Click_New()
        Try
            Dim result As Object
            ' The answer is stored before any file work. Yes forces a fresh copy, No keeps an
            ' existing copy, and Cancel exits, but only after the folder step below has run.
            result = MessageBox.Show("Do you want to open fresh sample data or already used one. " & vbNewLine &
            " Click ""Yes"" to load fresh sample data." & vbNewLine &
            " Click ""No"" to load saved sample data.", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
            ' The per-user folder sits under pfFolderPath\PRISAREX\eCAAT. Permissions are granted
            ' only when this folder is first created, and the inner Try lets the sample-data steps
            ' go on even if creation or a permission call fails.
            If Not Directory.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName) Then
                Try
                    Directory.CreateDirectory(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName)
                    ' Permissions are set on each level in turn, from PRISAREX down to the user's
                    ' own folder.
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX", Environment.UserDomainName & "\" & Environment.UserName)
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT", Environment.UserDomainName & "\" & Environment.UserName)
                    GiveFUllPermissionsToFolder(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName, Environment.UserDomainName & "\" & Environment.UserName)
                Catch ex As Exception
                End Try
            End If
            ' For example, with Yes and an existing copy, the file is deleted here. The existence
            ' check below then finds no file, SavefromResources writes the embedded workbook, and
            ' the fresh copy is opened.
            If result = DialogResult.Yes Then
                If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx") Then
                    File.Delete(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx")
                End If
            ElseIf result = DialogResult.No Then
            ElseIf result = DialogResult.Cancel Then
                Exit Sub
            End If

            ' With No and no saved copy, this step still extracts the embedded workbook, so both
            ' Yes and No always end with a copy to open when extraction succeeds.
            If Not File.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx") Then
                SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx", My.Resources.eCAAT_Test_Data1)
            End If
            ' The file is checked again after extraction, and the workbook is opened only if it
            ' now exists. A failed extraction ends without any message.
            If Not File.Exists(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx") Then
            Else
                Globals.ThisAddIn.Application.Workbooks.Open(pfFolderPath & "\PRISAREX\eCAAT\" & Environment.UserName & "\eCAAT_Test_Data1.xlsx")
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Tag"

#Region "Tag - By Column"

    Public Shared Sub Mnu_TagSelectedRows_Click_New()
        Try
            ' The Tag handlers rely on LoadGlobalVariables to fill CheckVal, gCFAllFields and
            ' gCFTotalRows before they read them.
            LoadGlobalVariables()

            ' A CheckVal of 1 ends the handler with no message and no usage record.
            If CheckVal = 1 Then
                Exit Sub
            End If

            ' Any other CheckVal value is reset to 0 before the field and row checks.
            CheckVal = 0
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If
            ' Runs only after the field check passes. An empty field list stops first with its own
            ' message, so the row message appears only when fields exist but gCFTotalRows is 0.
            If gCFTotalRows = 0 Then
                MessageBox.Show("No Rows available to perform thisfunction.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If
            eCAAT_TagSelectedRows()

            eCAAT_UpdateMostUsedFunctions("Tag - By Selected Rows")

        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_TagRowsByColumnValue_Click_New()
        Try

            LoadGlobalVariables()
            ' Unlike the other Tag handlers, a CheckVal of 1 skips the dialog but still records
            ' the usage label. There is also no row-count check here.
            If CheckVal <> 1 Then

                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' TagResultValue is set to 1 just before the modal tagging dialog opens.
                TagResultValue = 1

                Dim FrmTg As New FrmTagRowsByColumn
                FrmTg.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Tag - By Column Value")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Tag - By IDEA Attributes"

    Public Shared Sub Mnu_TagOddNumberRows_Click_New()
        Try

            ' Uses the same guard sequence as tagging selected rows: load globals, exit on a
            ' CheckVal of 1, then require fields and rows. Only the tagging routine and the usage
            ' label differ.
            LoadGlobalVariables()

            If CheckVal = 1 Then
                Exit Sub
            End If

            CheckVal = 0
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If gCFTotalRows = 0 Then
                MessageBox.Show("No Rows available to perform thisfunction.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If

            eCAAT_TagOddNumberedRows()

            eCAAT_UpdateMostUsedFunctions("Tag - By Odd Number")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_TagEvenNumberRows_Click_New()
        Try

            ' Uses the same guard sequence as the odd-row handler. Only eCAAT_TagEvenNumberedRows
            ' runs once fields and rows are present.
            LoadGlobalVariables()

            If CheckVal = 1 Then
                Exit Sub
            End If

            CheckVal = 0
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If gCFTotalRows = 0 Then
                MessageBox.Show("No Rows available to perform thisfunction.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            eCAAT_TagEvenNumberedRows()

            eCAAT_UpdateMostUsedFunctions("Tag - By Even Number")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_Tag_Blank_Rows_Click_New()
        Try

            ' The guards run in the same order as the other Tag handlers, so the blank-row routine
            ' never runs on a sheet with no fields or zero rows.
            LoadGlobalVariables()

            If CheckVal = 1 Then
                Exit Sub
            End If

            CheckVal = 0
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If gCFTotalRows = 0 Then
                MessageBox.Show("No Rows available to perform thisfunction.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            eCAAT_TagBlankRows()

            eCAAT_UpdateMostUsedFunctions("Tag - By Blank Rows")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_Tag_Rows_With_Blank_Cells_Click_New()
        Try

            ' Uses the same guards as the blank-row handler. The usage label is recorded only if
            ' eCAAT_TagRowsWithBlankCells returns without an exception.
            LoadGlobalVariables()

            If CheckVal = 1 Then
                Exit Sub
            End If

            CheckVal = 0
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If gCFTotalRows = 0 Then
                MessageBox.Show("No Rows available to perform thisfunction.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            eCAAT_TagRowsWithBlankCells()

            eCAAT_UpdateMostUsedFunctions("Tag - By Blank Cells")
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub Mnu_TagSimilarFormatRows_Click_New()
        Try

            ' This handler also exits on a CheckVal of 1, requires fields and rows, and then calls
            ' eCAAT_TagSimilarFormatRows. Its usage label is "By Similar Format".
            LoadGlobalVariables()
            If CheckVal = 1 Then
                Exit Sub
            End If


            CheckVal = 0
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If gCFTotalRows = 0 Then
                MessageBox.Show("No Rows available to perform thisfunction.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            eCAAT_TagSimilarFormatRows()

            eCAAT_UpdateMostUsedFunctions("By Similar Format")
        Catch ex As Exception
        End Try
    End Sub

#End Region

#End Region

#End Region

End Class

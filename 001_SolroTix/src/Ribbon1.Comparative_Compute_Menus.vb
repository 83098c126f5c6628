' Ribbon menu handlers that each gate an analysis dialog behind the same sequence: a storage and
' instance check, then LoadGlobalVariables and column-name cleanup, then the CloseForm and
' CheckVal flags, and finally field-count checks on the shared gCF collections. State passes only
' through module-level values such as File_StoredInOneDrive, Multiple_InstanceStatus, CloseForm,
' CheckVal and the gCF lists, which are read here but set elsewhere. After a modal form closes,
' most handlers record usage, restore Excel display through
' ExcelDisplayAndScreenupdationTrueStatus and start a background Add_MixPanel call. The remaining
' handlers extract bundled PDFs and open them, or poll for a running WinCAAT process before
' showing an options form. Option Compare Text makes every string comparison case-insensitive, so
' flags such as "Yes" or "True" also match "YES" or "true".
Option Compare Text

Imports Microsoft.Office.Tools.Ribbon
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports System.IO
Imports CustomTabControl
Imports SolroTix.GlobalFunctions
Imports System.Reflection
Imports System.Linq
Imports System.Data.Common
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports System.Security.Policy
Imports System.Threading
Imports System.Net.Http.Headers
Imports CsvHelper.Configuration
Imports ExcelDataReader
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Ajax.Utilities
Imports System.Formats.Tar
Imports System.Management
Imports System.Deployment.Application
Imports CsvHelper
Imports System.Web
Imports Microsoft.Win32
Imports WINCER_XL
Imports WINCER_ME_xlWbScrng
Imports WINCER_ME_xlwbanlys
Imports WINCER_ME_TTEST_ZTEST
Imports WINCER_ME_REGR_ANOVA
Imports WINCER_ME_RunAuditFunc_2
Imports WINCER_ME_REGR_2Dgrf
Imports WINCER_ME_lic

Partial Public Class Ribbon1
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    ''' <summary>
    ''' Compare TB needs more than one entry in AvailableSheets and at least one field in
    ''' gCFAllFields before Frm_CompareTB opens. For example, a workbook with a single loaded sheet
    ''' stops at the first check.
    ''' </summary>
    Private Sub Mnu_CompareTbs_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_CompareTbs.Click
        ' The storage and instance check sits in its own Try, so an exception from
        ' Verify_WhetherFileSavedInOneDrive is ignored and the handler carries on as if neither
        ' flag were "Yes".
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

            ' An Exit Sub inside this Try leaves the Sub at once, so the usage record and
            ' ExcelDisplayAndScreenupdationTrueStatus further down are skipped on this path and on
            ' every other early exit below.
            If CloseForm = "True" Then
                Exit Sub
            End If

            ' DemoLic_ValidationMsg runs between the CloseForm check and the CheckVal test; no
            ' other handler here calls it.
            DemoLic_ValidationMsg()

            ' A CheckVal of 1 only ends the progress bar and opens no dialog. Any other value is
            ' reset to 0 before the field checks.
            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()

                If AvailableSheets.Count <= 1 Then
                    MessageBox.Show("Need more than one file to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                Dim CompareTB As New Frm_CompareTB
                CompareTB.ShowDialog()
            End If
            ' Reached from both CheckVal branches, but not after any Exit Sub above.
            eCAAT_UpdateMostUsedFunctions("Compare TB")
        Catch ex As Exception
        End Try
        ' Placed outside both Try blocks so it still runs when the second Try has swallowed an
        ' exception.
        ExcelDisplayAndScreenupdationTrueStatus()
    End Sub
    ''' <summary>
    ''' Opens a fixed web address with the shell's default handler, with no gating and no error
    ''' handling.
    ''' </summary>
    Private Sub Mnu_CRM_Portal_Login_Click(sender As Object, e As RibbonControlEventArgs)
        System.Diagnostics.Process.Start("https://crm-portal.example/Login")
    End Sub
    ''' <summary>
    ''' Value Analysis needs at least one character field (gCFStr) and one numeric field (gCFNum).
    ''' The character check comes first, so a sheet with neither reports only the missing character
    ''' field.
    ''' </summary>
    Private Sub Mnu_Value_Analysis_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Value_Analysis.Click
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

            If CloseForm = "True" Then
                Exit Sub
            End If

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()

                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim ValueAnalysis As New Frm_ValueAnalysis
                ValueAnalysis.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Value Analysis")
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            ' Task.Run lets the handler return without waiting for Add_MixPanel. The surrounding
            ' Try covers only scheduling the task, not exceptions thrown inside it, and the label
            ' text is read when the task runs.
            Task.Run(Function() Add_MixPanel("Comparative -" & Mnu_Value_Analysis.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Strata Analysis gates only on gCFNum; a sheet with character fields but no numeric field
    ''' stops here.
    ''' </summary>
    Private Sub Mnu_StrataAnalysis_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_StrataAnalysis.Click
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

            If CloseForm = "True" Then
                Exit Sub
            End If

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim StrataAnalysis As New Frm_StrataAnalysis
                StrataAnalysis.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Strata Analysis")
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel("Comparative -" & Mnu_StrataAnalysis.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' By Period checks for a date field before a numeric field, so a sheet lacking both reports
    ''' only the missing date field.
    ''' </summary>
    Private Sub Mnu_By_Period_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_By_Period.Click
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

            If CloseForm = "True" Then
                Exit Sub
            End If

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim CBPeriodAnalysis As New Frm_ByPeriodAnalysis()

                CBPeriodAnalysis.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Period")
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel("Comparative -" & Mnu_By_Period.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the other handlers, this one rewrites row-1 headers through HormoniseColumns, which
    ''' also saves the workbook, before the common cleanup. Each early exit restores Excel display
    ''' itself, because Exit Sub skips the call at the end.
    ''' </summary>
    Private Sub Mnu_AddAuto_No_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_AddAuto_No.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        Try
            LoadGlobalVariables()
            ' HormoniseColumns runs before RemovingSpecialCharctersFromColumnName, so the latter
            ' sees headers already reduced to letters, digits and underscores.
            HormoniseColumns()
            RemovingSpecialCharctersFromColumnName()

            If CloseForm = "True" Then
                ExcelDisplayAndScreenupdationTrueStatus()
                Exit Sub
            End If

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ExcelDisplayAndScreenupdationTrueStatus()
                    Exit Sub
                End If
                Dim CBAddAutoNo As New Frm_AddAutoNo

                CBAddAutoNo.ShowDialog()
                ' Usage is recorded only when the dialog was shown, not on the CheckVal = 1 path
                ' as in the other handlers.
                eCAAT_UpdateMostUsedFunctions("Add Auto No. (By Group)")
            End If
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_AddAuto_No.Label, Group_Profile.Label, Mnu_ProfileDetails.Label))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites each non-empty header cell in row 1 of the active sheet to ASCII letters, digits
    ''' and underscores only, then autofits the columns and saves the workbook. For example,
    ''' "Invoice No." becomes "InvoiceNo" and "Qty (Kg)" becomes "QtyKg". Alerts and screen updating
    ''' are switched off here and are not switched back inside this method.
    ''' </summary>
    Private Sub HormoniseColumns()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            ' Loops UsedRange.Columns.Count times starting at column 1; Cells takes 1-based
            ' indexes, hence hCntr + 1.
            For hCntr As Long = 0 To CLng(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count) - 1
                Dim hStr As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, hCntr + 1).value
                ' An empty cell reads as Nothing, which compares equal to vbNullString, so blank
                ' headers are left untouched.
                If hStr <> vbNullString Then
                    Globals.ThisAddIn.Application.ActiveSheet.Cells(1, hCntr + 1).value = Regex.Replace(hStr, "[^A-Za-z0-9_]", "")
                End If
            Next
            Globals.ThisAddIn.Application.ActiveSheet.Columns.AutoFit()
            ' Saving happens immediately after the rename; any failure here or in the loop is
            ' swallowed, so the caller continues regardless.
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub Mnu_List_To_Delete_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_List_To_Delete.Click
        Try
            Verify_WhetherFileSavedInOneDrive()
            If File_StoredInOneDrive = "Yes" Or Multiple_InstanceStatus = "Yes" Then
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        Try
            ' GFName is assigned before LoadGlobalVariables is called; this is the only handler
            ' here that sets it.
            GFName = "ListToDelete"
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

                Dim ListToDelete As New Frm_ListToDelete()
                ListToDelete.ShowDialog()
            End If
        Catch ex As Exception
        End Try
        ' Sits outside the Try, so usage is recorded even when the dialog throws, though an Exit
        ' Sub above still skips it.
        eCAAT_UpdateMostUsedFunctions("List To Delete")
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_List_To_Delete.Label, Group_Investigate.Label, Mnu_InvestigateQuery.Label))
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Compute &amp; Compare requires at least one character field before Frm_Compute_Compare
    ''' opens.
    ''' </summary>
    Private Sub Mnu_Compute_Compare_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_Compute_Compare.Click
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

            If CloseForm = "True" Then
                Exit Sub
            End If

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                End If

                EndProgressBar()
                Dim Compute_compare As New Frm_Compute_Compare

                Compute_compare.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Compute & Compare")
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_Compute_Compare.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same gate as Compute &amp; Compare, but opens Frm_ComputeAndCompareWithOperators
    ''' and records usage under "Compute &amp; Validate".
    ''' </summary>
    Private Sub Mnu_ComputeAndCompareCalculator_Click(sender As Object, e As RibbonControlEventArgs) Handles Mnu_ComputeAndCompareCalculator.Click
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

            If CloseForm = "True" Then
                Exit Sub
            End If

            If CheckVal = 1 Then
                EndProgressBar()
            Else
                CheckVal = 0
                EndProgressBar()
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                End If

                EndProgressBar()
                Dim Compute_compare As New Frm_ComputeAndCompareWithOperators()

                Compute_compare.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("Compute & Validate")
        Catch ex As Exception
        End Try
        ExcelDisplayAndScreenupdationTrueStatus()
        Try
            Task.Run(Function() Add_MixPanel(Mnu_ComputeAndCompareCalculator.Label, Group_Investigate.Label, Mnu_InvestigateAnalysis.Label))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' First requires Check_for_WinCAAT_exe_files_and_Dlls to return True, then waits for any
    ''' running WinCAAT process to exit before showing Frm_User_Options.
    ''' </summary>
    Private Sub Btn_UnInstallWinCAAT_Click(sender As Object, e As RibbonControlEventArgs)
        Try
            ' If the component check throws, the Catch swallows it and execution continues to the
            ' process poll, as though the check had passed.
            Try
                Dim result As Boolean
                result = Check_for_WinCAAT_exe_files_and_Dlls()
                If result = True Then
                Else
                    MessageBox.Show("One or more components are missing. Please re-install the setup.", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            Dim proceessNames As Process()
            Dim count As Integer = 0
pr:
            ' Polls by process name. Each sighting sleeps 1000 ms on the calling thread and
            ' increments count, and the fourth consecutive sighting (count = 4) shows the message.
            ' The user therefore waits about four seconds before being refused, and the form opens
            ' as soon as a poll finds no process.
            proceessNames = Process.GetProcessesByName("WinCAAT")
            If proceessNames.Length > 0 Then
                System.Threading.Thread.Sleep(1000)
                count = count + 1
                If count > 3 Then
                    MessageBox.Show("Another instance is already open!", "WinCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    GoTo pr
                End If
            Else
            End If
            Try
                Dim Frm As New Frm_User_Options()
                Frm.ShowDialog()
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Because any existing copy is deleted first, SavefromResources rewrites the PDF from the
    ''' embedded resource on every click, and the file is then opened with the default PDF handler.
    ''' If Delete throws, for instance while the file is open in a viewer, the Catch skips opening
    ''' it.
    ''' </summary>
    Private Sub Mnu_ECPro_GettingStarted_Click(sender As Object, e As RibbonControlEventArgs)
        Try
            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf") Then
                File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf")
            End If
            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf") Then
                System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf")
            Else
                SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf", My.Resources.Getting_Started_eCAAT_Rel_7_0)
                System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\Getting_Started_eCAAT_Rel_7_0.pdf")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same delete, extract and open sequence for the guidelines PDF, rebuilding the path
    ''' from pfFolderPath and a fixed subfolder each time it is used.
    ''' </summary>
    Private Sub Mnu_ECPro_Guidelines_Click(sender As Object, e As RibbonControlEventArgs)
        Try
            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf") Then
                File.Delete(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf")
            End If
            If File.Exists(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf") Then
                System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf")
            Else
                SavefromResources(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf", My.Resources.Guidelines_for_Using_eCAAT)
                System.Diagnostics.Process.Start(pfFolderPath & "\PRISAREX\eCAAT\Guidelines_for_Using_eCAAT.pdf")
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class

' Drives the duplicate-validation form inside the Excel add-in. After checking the primary and
' secondary selections, it activates each chosen workbook. For each chosen worksheet that exists
' there, it sets the form-level s to the workbook path and tabname to the sheet name, then calls
' the single-sheet or multiple-sheet routine, neither of which takes arguments. Workbooks are
' saved as they are processed, and the form closes when all are done. Option Compare Text makes
' string '=' comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports WINCER_PF.ExcelTable2001_Save
Imports WINCER_PF
Imports WINCER_PF.ExcelTable2001_Load
Imports TaskScheduler
Imports System.Security.Principal
Imports WINCER_Tab

Partial Public Class Frm_Validate_Duplicates
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds the given parameters to the command in array order, and a Nothing array leaves the
    ''' command unchanged. A parameter object can sit in only one command's collection at a time.
    ''' </summary>
    Private Shared Sub AssignParameters_SQL(cmd As SqlCommand, cmdParameters() As SqlParameter)
        If cmdParameters Is Nothing Then Return
        For Each p As SqlParameter In cmdParameters
            cmd.Parameters.Add(p)
        Next
    End Sub

    ''' <summary>
    ''' Picks the help file by mode: the server file when Svr_sCAAT_Active is set, otherwise the BI,
    ''' then Pro, then default file, so BI wins if both flags are set. Only the non-server branch
    ''' swallows errors from ShowHelp.
    ''' </summary>
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        If Server_Connection.Svr_sCAAT_Active Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "DuplicatesValidate.html")
        ElseIf Not Server_Connection.Svr_sCAAT_Active Then
            Try
                If eCAAT_BI_SelectState Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "DuplicatesValidate.html")
                ElseIf eCAAT_Pro_SelectState Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "DuplicatesValidate.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "DuplicatesValidate.html")
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using tipForm As New Frm_TipOftheDay
            tipForm.ShowDialog()
        End Using
    End Sub

#Region "eLambda Validate Duplicates Subs..."

    Private Sub eLambda_ValidateDuplicates_Function()

        ' Clears markers from an earlier attempt so only the current missing selection is flagged.
        ErrorProvider1.Clear()

        If rb_Singleworksheet.Checked = True Then

            'Primary & Secondary
            If cb_PriShtCols.SelectedItem = Nothing Then
                ' Checks stop at the first empty selection, so one control is marked per click.
                ' Returning here skips the cleanup at the end, so the form stays open.
                ErrorProvider1.SetError(cb_PriShtCols, "Select the Primary to validate.")
                Exit Sub
            ElseIf cb_SecShtCols.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecShtCols, "Select the Secondary to validate.")
                Exit Sub
            End If

            'Select fields to display
            If lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT",
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Windows are looked up by the stored title, so a workbook that is closed or renamed
            ' fails activation and only that workbook is skipped.
            For i = 0 To eLambda_WorkbookNames.Count - 1

                Dim wbktitle = eLambda_WorkbookNames(i).ToString

                ' If activation fails, the user is told and this workbook is skipped.
                Try
                    Globals.ThisAddIn.Application.Windows _
                    (If(wbktitle Is Nothing, "", wbktitle)).Activate()
                Catch ex As Exception
                    MessageBox.Show("The workbook """ & wbktitle & """ could not be activated and was skipped.", "eCAAT",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Continue For
                End Try

                ' s is refreshed per workbook so it matches the workbook that is active when
                ' validation is called.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Dim SheetList_System_Void_Wincer_PF As New ArrayList
                ' An error while listing sheets is swallowed, leaving a partial or empty list, and
                ' the existence check below then skips the missing sheets without notice.
                Try
                    For Each sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        SheetList_System_Void_Wincer_PF.Add(sheet.Name)
                    Next
                Catch ex As Exception
                End Try

                ' The same selected sheet names are tried in every workbook. ArrayList.Contains
                ' uses Equals, so this match is case-sensitive despite Option Compare Text.
                For x = 0 To eLambda_WorksheetNames.Count - 1
                    Dim shtname = eLambda_WorksheetNames(x).ToString

                    'validate if sheet is existing.
                    If SheetList_System_Void_Wincer_PF.Contains(shtname) = True Then
                        WINCER_PF.processThread.Show("Loading """ & shtname & """ Results...Please Wait")

                        ' The routine below takes no arguments, so tabname must be set for this
                        ' sheet before the call.
                        tabname = shtname & "$"

                        eLambda_ValidateSingleSheets()
                    End If

                    ' Runs for every selected name, found or not, so a progress display shown for
                    ' one sheet does not stay up into the next. The workbook is saved after each
                    ' sheet and once more after the loop.
                    EndProgressBar()

                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next

                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            Next

            '==========================================================
            'Multiple sheet
        ElseIf rb_multipleSheet.Checked = True Then

            ' Multiple-sheet mode also requires a secondary sheet, and its checks and loops
            ' otherwise mirror the single-sheet branch.
            If cboSecondarySheet.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cboSecondarySheet, "Select the Secondary to validate.")
                Exit Sub
            ElseIf cb_PriShtCols.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_PriShtCols, "Select the Primary fields to validate.")
                Exit Sub
            ElseIf cb_SecShtCols.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecShtCols, "Select the Secondary fields to validate.")
                Exit Sub
            End If

            If lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT",
                                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            For i = 0 To eLambda_WorkbookNames.Count - 1

                Dim wbktitle = eLambda_WorkbookNames(i).ToString

                Try
                    Globals.ThisAddIn.Application.Windows _
                    (If(wbktitle Is Nothing, "", wbktitle)).Activate()
                Catch ex As Exception
                    MessageBox.Show("The workbook """ & wbktitle & """ could not be activated and was skipped.", "eCAAT",
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Continue For
                End Try

                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Dim SheetList_System_Void_Wincer_PF As New ArrayList
                Try
                    For Each sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        SheetList_System_Void_Wincer_PF.Add(sheet.Name)
                    Next
                Catch ex As Exception
                End Try

                For x = 0 To eLambda_WorksheetNames.Count - 1
                    Dim shtname = eLambda_WorksheetNames(x).ToString

                    'validate if sheet is existing.
                    If SheetList_System_Void_Wincer_PF.Contains(shtname) = True Then
                        WINCER_PF.processThread.Show("Loading """ & shtname & """ Results...Please Wait")

                        tabname = shtname & "$"

                        eLambda_ValidateMultipleSheets()
                    End If

                    EndProgressBar()

                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next

                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            Next
        End If

        ' Reached only after the loops run, and it turns alerts and screen updating back on
        ' whatever state the routines left. The last EndProgressBar also covers an empty workbook
        ' list.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        EndProgressBar()

        ' Closing here means one click processes every workbook and sheet and then ends the form.
        Close()
    End Sub

#End Region

End Class

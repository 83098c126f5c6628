' Holds shared menu handlers for the Excel add-in. Two of them clean the selected cells' text in
' place, two change layout or open a dialog directly, and the rest guard an analysis dialog. The
' space-removal handlers turn off screen updating and wrap their work in StartPrB and EndPrb. They
' walk the selection cell by cell and write the trimmed text back. The analysis handlers share one
' order: LoadGlobalVariables runs, then CheckVal and a field list decide whether the form opens,
' then the command name goes to eCAAT_UpdateMostUsedFunctions. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Imports System.Drawing.Drawing2D

Imports SolroTix.GlobalVariable1
Imports SolroTix.SoftcaatLifeTimeEdition
Imports WINCER_GRD.GrdUserCol
Imports WINCER_GRD.WINCER_GRD.CmnFunctions
Imports WINCER_GRD.WINCER_GRD.WINCER_GRD


Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.FileIO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports Microsoft.Win32.TaskScheduler
Imports WINCER_PF.PD_Functions
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports System.Net.Http
Imports Newtonsoft.Json.Linq
Imports Microsoft.Office.Interop.Word
Imports SolroTix.SoftCAAT_Fields_Generation_methods
Imports Microsoft.Office.Core
Imports SolroTix.LzyWorkUnits

Partial Public Class GlobalFunctions
    ''' <summary>
    ''' Trims leading whitespace from each text cell of the selection in place. TrimStart(" ")
    ''' removes only space characters, and the parameterless TrimStart after it also strips tabs and
    ''' other whitespace. Screen updating is turned back on after the Try block, so it comes back
    ''' whether or not a cell fails.
    ''' </summary>
    Public Shared Sub Mnu_RemoveLeadingSpaces_Click()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            StartPrB()
            Dim ActRow As Integer
            Dim RCount As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim CCount As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            ' 1048576 is the number of rows in an Excel worksheet, so a whole-column selection is
            ' cut down to the used range's last row. For example, selecting column A with 250
            ' used rows from row 1 loops over 250 rows instead of 1048576.
            If RCount = 1048576 Then
                RCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            ActRow = Globals.ThisAddIn.Application.ActiveCell.Row
            For i As Integer = 1 To RCount
                For j As Integer = 1 To CCount
                    ' When the active cell is on sheet row 1, the first selection row is treated
                    ' as a header and skipped. On the first column, i is bumped to 2, and because
                    ' i stays 2 the other columns of that pass fall to the Else branch. With
                    ' RCount 3 and CCount 2, the cells (2,1), (2,2), (3,1) and (3,2) are trimmed,
                    ' and row 1 is left as it is.
                    If i = 1 And ActRow = 1 Then
                        i = i + 1
                        ' In a one-row selection nothing remains after the header row, so the
                        ' column loop ends without touching any cell, and the next i ends the
                        ' outer loop.
                        If i > RCount Then Exit For
                        With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                            Dim strval As String = Globals.ThisAddIn.Application.Selection.Cells(i, j).Value
                            ' Empty cells give Nothing and are left alone. Formula cells are
                            ' skipped because writing Value would replace the formula with
                            ' constant text.
                            If strval = Nothing OrElse CBool(.HasFormula) Then
                            Else
                                strval = strval.TrimStart(" ")
                                strval = strval.TrimStart()
                                Globals.ThisAddIn.Application.Selection.Cells(i, j).Value = strval
                            End If
                        End With
                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                            Dim strval As String = Globals.ThisAddIn.Application.Selection.Cells(i, j).Value
                            If strval = Nothing OrElse CBool(.HasFormula) Then
                            Else
                                strval = strval.TrimStart(" ")
                                strval = strval.TrimStart()
                                Globals.ThisAddIn.Application.Selection.Cells(i, j).Value = strval
                            End If
                        End With
                    End If
                Next
            Next
            EndPrb()
        Catch ex As Exception
            ' The progress bar is closed here too, so a failing cell does not leave it open. The
            ' error is then shown to the user.
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Walks the selection like the leading-space command but trims both ends. The final Trim also
    ''' removes tabs and other whitespace that the space-only calls leave.
    ''' </summary>
    Public Shared Sub Mnu_LeadingTrailingSpaces_Click()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            StartPrB()

            Dim ActRow As Integer
            Dim RCount As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim CCount As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            ' A full-column selection is capped to the used range's last row, as in the
            ' leading-space command.
            If RCount = 1048576 Then
                RCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If
            ActRow = Globals.ThisAddIn.Application.ActiveCell.Row
            For i As Integer = 1 To RCount
                For j As Integer = 1 To CCount
                    ' Applies the same header-row skip as the leading-space command when the
                    ' active cell is on sheet row 1.
                    If i = 1 And ActRow = 1 Then
                        i = i + 1
                        If i > RCount Then Exit For
                        With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                            Dim strval As String = Globals.ThisAddIn.Application.Selection.Cells(i, j).Value
                            If strval = Nothing OrElse CBool(.HasFormula) Then
                            Else
                                strval = strval.TrimStart(" ")
                                strval = strval.TrimEnd(" ")
                                strval = strval.Trim
                                Globals.ThisAddIn.Application.Selection.Cells(i, j).Value = strval
                            End If
                        End With
                    Else
                        With Globals.ThisAddIn.Application.Selection.Cells(i, j)
                            Dim strval As String = Globals.ThisAddIn.Application.Selection.Cells(i, j).Value
                            ' Skips empty and formula cells for the same reason as in the
                            ' leading-space command.
                            If strval = Nothing OrElse CBool(.HasFormula) Then
                            Else
                                strval = strval.TrimStart(" ")
                                strval = strval.TrimEnd(" ")
                                strval = strval.Trim
                                Globals.ThisAddIn.Application.Selection.Cells(i, j).Value = strval
                            End If
                        End With
                    End If
                Next
            Next
            EndPrb()
        Catch ex As Exception
            EndPrb()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Opens the number-analysis form when at least one numeric or money field exists.
    ''' </summary>
    Public Shared Sub Mnu_NumberAnalysis_Click()
        Try
            LoadGlobalVariables()
            ' A CheckVal of 1 opens no form but still falls through to record the usage below. Any
            ' other value is reset to 0.
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' The form is blocked only when both lists are empty, so a single numeric or money
                ' field is enough. The Exit Sub here also skips the usage record.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim FrmNumberAnalysis As New Frm_NumberAnalysis
                    FrmNumberAnalysis.ShowDialog()
                End If
            End If
            ' Runs only after the form closes, because ShowDialog blocks. Any exception in the Try
            ' is dropped without a message and skips this call.
            eCAAT_UpdateMostUsedFunctions("Number Analysis (Query)")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Uses the same numeric-or-money gate as number analysis before opening the debit and credit
    ''' column form.
    ''' </summary>
    Public Shared Sub Mnu_DebitCredit_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim FrmDebitCreditColumns As New Frm_DebitCreditColumns
                    FrmDebitCreditColumns.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Debit and Credit Column")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens the creation form directly with no Try block, so an exception from the form reaches
    ''' the caller.
    ''' </summary>
    Public Shared Sub Mnu_OrganizationAdd_Click()
        Dim FrmOrganisation As New Frm_OrganizationCreation
        FrmOrganisation.ShowDialog()
    End Sub
    Public Shared Sub Mnu_OrganizationView_Click()
        Try
' Target of the GoTo below. After the creation form closes, both forms are disposed and a new
' details form reads the data again. The prompt therefore repeats until organization rows exist or
' the user cancels.
Top:
            Dim FrmOrg As New Frm_OrganizationDetails
            FrmOrg.Initial_Details()
            ' Initial_Details has to run before this check, because the row count of its grid
            ' decides whether the details form or the creation prompt appears.
            If FrmOrg.dgv_OrganizationDetails.Rows.Count > 0 Then
                FrmOrg.ShowDialog()
            Else
                If MessageBox.Show("Organization Details is not Available. " & vbCrLf & " Create Organization First. Do you want to create now?",
                               ApplicationName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                    Dim FrmOrganisation As New Frm_OrganizationCreation
                    FrmOrganisation.ShowDialog()
                    FrmOrganisation.Dispose()
                    FrmOrg.Dispose()
                    GoTo Top
                Else
                    Exit Sub
                End If
            End If
            ' Recorded only once the details form has been shown. The cancel path exits before
            ' this line.
            eCAAT_UpdateMostUsedFunctions("Enterprise Info")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Mnu_AuditLog_Click()
        Try
            Dim FrmAuditLogView As New FrmNewAuditLog
            ' Opens the audit log with its view button shown and its clear button hidden.
            FrmAuditLogView.CmdClear.Visible = False
            FrmAuditLogView.CmdView.Visible = True
            FrmAuditLogView.ShowDialog()
            eCAAT_UpdateMostUsedFunctions("Log Files")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Mnu_CharacterAnalysis_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' This command needs at least one character field in gCFStr, unlike the numeric
                ' commands.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim FrmCharAna As New Frm_CharacterAnalysis
                    FrmCharAna.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Character Analysis (Query)")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Mnu_AnalyticalReview_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Only gCFNum is checked here, so money fields alone do not open the review.
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim FrmAnalyticalReview As New Frm_AnalyticalReview
                    FrmAnalyticalReview.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Analytical Review")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Mnu_WrapMergeAutofit_Click()
        Try
            ' Range(Selection, Selection.Offset(0, 0)) covers exactly the selection, so the whole
            ' selection is merged into one cell.
            Globals.ThisAddIn.Application.ActiveSheet.range(Globals.ThisAddIn.Application.Selection, Globals.ThisAddIn.Application.Selection.
              Offset(0, 0)).Merge()
            ' Wrap text is set on the active cell after the merge. AutoFit then resizes every
            ' column of the sheet, not only the selected ones.
            Globals.ThisAddIn.Application.ActiveCell.WrapText = True
            Globals.ThisAddIn.Application.ActiveSheet.columns.AutoFit()
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Opens the removal dialog without checking fields or recording usage.
    ''' </summary>
    Public Shared Sub Mnu_AdvancedCharacterRemoval_Click()
        Try
            Dim FrmRemoveCharacters As New frm_RemoveSpecifiedCharacters
            FrmRemoveCharacters.ShowDialog()
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Mnu_ExceptionalReport_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                ' Any field in gCFAllFields is enough to open the exceptions form.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim frm_ExceptionReport As New Frm_ExceptionReport
                    frm_ExceptionReport.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Exceptions")
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Uses the same numeric-or-money gate as number analysis, and records its usage as Verify
    ''' Numbers.
    ''' </summary>
    Public Shared Sub Mnu_NumberChecker_Click_New()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim frmNumberChecker As New Frm_NumberChecker
                    frmNumberChecker.ShowDialog()
                End If
            End If
            eCAAT_UpdateMostUsedFunctions("Verify Numbers")
        Catch ex As Exception

        End Try
    End Sub
    Public Shared Sub Mnu_ParetoAnalysis_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim FrParato As New Frm_ParatoAnalysis
                    FrParato.ShowDialog()
                End If
            End If
        Catch ex As Exception

        End Try
        ' Sits outside the Try, so the usage is recorded even when the form throws, unlike most
        ' handlers above. The Exit Sub for no fields still skips it.
        eCAAT_UpdateMostUsedFunctions("Pareto Analysis")
    End Sub
    Public Shared Sub Mnu_ABCAnalysis_Click()
        Try
            LoadGlobalVariables()
            If CheckVal = 1 Then
            Else
                CheckVal = 0
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    Dim FrABC As New Frm_ABCAnalysis
                    FrABC.ShowDialog()
                End If
            End If
        Catch ex As Exception

        End Try
        ' Also sits outside the Try, as in the Pareto handler, so only the no-field exit skips it.
        eCAAT_UpdateMostUsedFunctions("ABC Analysis")
    End Sub

End Class

' Menu handlers that check the active worksheet and the shared field lists, then open a modal form
' to split the sheet or run a trend-line, aging or classifier analysis. Every handler first calls
' LoadGlobalVariables, and its later checks read the state that call leaves behind: the CheckVal
' flag and the field collections gCFDate, gCFAllFields, gCFStr and gCFNum. The analysis handlers
' set the shared TrendLineStatus, TrendLinefunctionType and BG_TrendLine_Status values before the
' form opens. They clear the first two once the form closes or the handler leaves early. When the
' active sheet's used range is more than 3001 rows, the user picks background mode, normal mode or
' cancel. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports WINCER_Tab.CustomTabControl
Imports System.Data.SqlClient
Imports WINCER_PF.Wincer_ProgressForm
Imports System.Drawing.Color
Imports System.Data.OleDb
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports System
Imports Wincer_HtmlTextEditor.FH_Control
Imports System.Linq
Imports Newtonsoft.Json
Imports System.Net.Http
Imports Microsoft.Office.Tools.Excel

Partial Public Class GlobalFunctions
    ''' <summary>
    ''' Opens the date/time split form, but only when the sheet name passed the check and gCFDate
    ''' holds at least one field.
    ''' </summary>
    Public Shared Sub Mnu_EC_ByDateTime()
        Try
            Call LoadGlobalVariables()
            Call DemoLic_ValidationMsg()
            ' A CheckVal of 1 ends the progress bar and shows the rename message, but does not
            ' exit. Control falls through to the usage record after End If.
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Any CheckVal other than 1 is reset to 0 here, so a stale value does not carry
                ' over to later handlers.
                CheckVal = 0
                ' Leaving here skips the usage record below, so an empty date list is never
                ' counted as a use.
                If gCFDate.Count = 0 Then
                    MessageBox.Show("No Date Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_SplitSheet_ByDateTime
                frm.ShowDialog()
            End If
            ' Reached after the dialog closes or after the rename message, so both paths count as
            ' a use of "By Date And Time".
            eCAAT_UpdateMostUsedFunctions("By Date And Time")
        Catch ex As Exception
            ' Errors from the global load, the checks or the form surface as a message box. The
            ' usage record is skipped in that case.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the date/time handler, but it needs gCFAllFields to be non-empty and opens the
    ''' column split form.
    ''' </summary>
    Public Shared Sub Mnu_EC_ByColumns()
        Try
            Call LoadGlobalVariables()
            Call DemoLic_ValidationMsg()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                ' An empty field list exits before the form opens and before the usage record.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No Fields Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Dim frm As New Frm_SplitSheet_ByColumn
                frm.ShowDialog()
            End If
            eCAAT_UpdateMostUsedFunctions("By Column(s)")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the split handlers, this handler skips DemoLic_ValidationMsg, exits at once on a bad
    ''' sheet name and records no usage.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_ForNumeric()
        Try
            Call LoadGlobalVariables()
            ' Exiting here happens before any trend-line flag is touched, so there is nothing to
            ' clear.
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            CheckVal = 0
            ' These flags are set before the field check, so an early exit at the field check
            ' clears them again first.
            TrendLineStatus = True
            TrendLinefunctionType = "StratifyNumeric"
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TrendLinefunctionType = ""
                TrendLineStatus = False
                Exit Sub
            End If
            ' The 3000 threshold applies to the used-range row count minus one. A used range of
            ' 3001 rows gives 3000 and opens the form directly. A used range of 3002 rows gives
            ' 3001 and brings up the prompt.
            Dim UsdRangeCount As Integer = 0
            UsdRangeCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            If UsdRangeCount > 3000 Then
                Dim dResult As Object
                ' Yes and No open the same form and differ only in the BG_TrendLine_Status text,
                ' "Yes" or "No".
                dResult = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbNewLine & " Click """ & "Yes" & """ to perform in background mode." & vbNewLine & " Click """ & "No" & """ to normal mode. " & vbNewLine & " Click """ & "Cancel" & """ to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                If dResult = DialogResult.Yes Then
                    BG_TrendLine_Status = "Yes"
                    Dim StaNumeric As New FrmStaNumeric
                    StaNumeric.ShowDialog()
                ElseIf dResult = DialogResult.No Then
                    BG_TrendLine_Status = "No"
                    Dim StaNumeric As New FrmStaNumeric
                    StaNumeric.ShowDialog()
                ElseIf dResult = DialogResult.Cancel Then
                    ' Cancel leaves without opening the form, clearing the flags before it
                    ' exits.
                    TrendLinefunctionType = ""
                    TrendLineStatus = False
                    Exit Sub
                End If
            Else
                ' At or under the threshold, no prompt is shown and the form always runs in normal
                ' mode.
                BG_TrendLine_Status = "No"
                Dim StaNumeric As New FrmStaNumeric
                StaNumeric.ShowDialog()
            End If
            ' The flags are cleared after the modal form returns, so the next handler starts with
            ' TrendLineStatus False and an empty function type. BG_TrendLine_Status is not reset.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        Catch ex As Exception
            ' The catch clears the same two flags but shows no message.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        End Try
    End Sub
    ''' <summary>
    ''' Same prompt-and-form flow as the numeric handler, opening FrmStaDate. It never sets
    ''' TrendLinefunctionType on entry, so that value stays whatever it was until the end.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_ForDate()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            CheckVal = 0
            ' Only TrendLineStatus is raised here.
            TrendLineStatus = True
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The field-check exit resets TrendLineStatus alone, because this handler set
                ' nothing else.
                TrendLineStatus = False
                Exit Sub
            End If
            Dim UsdRangeCount As Integer = 0
            UsdRangeCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            If UsdRangeCount > 3000 Then
                Dim dResult As Object
                dResult = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbNewLine & " Click """ & "Yes" & """ to perform in background mode." & vbNewLine & " Click """ & "No" & """ to normal mode. " & vbNewLine & " Click """ & "Cancel" & """ to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                If dResult = DialogResult.Yes Then
                    BG_TrendLine_Status = "Yes"
                    Dim StaDate As New FrmStaDate
                    StaDate.ShowDialog()
                ElseIf dResult = DialogResult.No Then
                    BG_TrendLine_Status = "No"
                    Dim StaDate As New FrmStaDate
                    StaDate.ShowDialog()
                ElseIf dResult = DialogResult.Cancel Then
                    ' Cancel also resets only TrendLineStatus before leaving.
                    TrendLineStatus = False
                    Exit Sub
                End If
            Else
                BG_TrendLine_Status = "No"
                Dim StaDate As New FrmStaDate
                StaDate.ShowDialog()
            End If
            ' After the form closes, TrendLinefunctionType is still cleared here, together with
            ' TrendLineStatus.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        Catch ex As Exception
            TrendLinefunctionType = ""
            TrendLineStatus = False
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as the numeric handler, opening FrmStaCharacter.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_ForCharacter()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            CheckVal = 0
            TrendLineStatus = True
            ' This sets the same "StratifyNumeric" value the numeric handler uses.
            TrendLinefunctionType = "StratifyNumeric"
            ' An empty field list clears both flags before exiting.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TrendLinefunctionType = ""
                TrendLineStatus = False
                Exit Sub
            End If
            Dim UsdRangeCount As Integer = 0
            UsdRangeCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            If UsdRangeCount > 3000 Then
                Dim dResult As Object
                dResult = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbNewLine & " Click """ & "Yes" & """ to perform in background mode." & vbNewLine & " Click """ & "No" & """ to normal mode. " & vbNewLine & " Click """ & "Cancel" & """ to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                If dResult = DialogResult.Yes Then
                    BG_TrendLine_Status = "Yes"
                    Dim StaCharacter As New FrmStaCharacter
                    StaCharacter.ShowDialog()
                ElseIf dResult = DialogResult.No Then
                    BG_TrendLine_Status = "No"
                    Dim StaCharacter As New FrmStaCharacter
                    StaCharacter.ShowDialog()
                ElseIf dResult = DialogResult.Cancel Then
                    ' Cancel clears both flags, matching the field-check exit above.
                    TrendLinefunctionType = ""
                    TrendLineStatus = False
                    Exit Sub
                End If
            Else
                BG_TrendLine_Status = "No"
                Dim StaCharacter As New FrmStaCharacter
                StaCharacter.ShowDialog()
            End If
            ' Reached after any of the three form openings.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        Catch ex As Exception
            TrendLinefunctionType = ""
            TrendLineStatus = False
        End Try
    End Sub
    ''' <summary>
    ''' Aging handler with the same threshold prompt, opening FrmAging_TwoFld. It works only with
    ''' TrendLineStatus and never reads or writes TrendLinefunctionType.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_ForAging()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            CheckVal = 0
            TrendLineStatus = True
            ' The field-check exit resets TrendLineStatus, the only flag raised so far.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                TrendLineStatus = False
                Exit Sub
            End If
            TrendLineStatus = True
            Dim UsdRangeCount As Integer = 0
            ' The used-range row count minus one is compared against 3000, as in the other
            ' analysis handlers.
            UsdRangeCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
            If UsdRangeCount > 3000 Then
                Dim dResult As Object
                dResult = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbNewLine & " Click """ & "Yes" & """ to perform in background mode." & vbNewLine & " Click """ & "No" & """ to normal mode. " & vbNewLine & " Click """ & "Cancel" & """ to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                If dResult = DialogResult.Yes Then
                    BG_TrendLine_Status = "Yes"
                    Dim Aging As New FrmAging_TwoFld
                    Aging.ShowDialog()
                ElseIf dResult = DialogResult.No Then
                    BG_TrendLine_Status = "No"
                    Dim Aging As New FrmAging_TwoFld
                    Aging.ShowDialog()
                ElseIf dResult = DialogResult.Cancel Then
                    ' Cancel resets TrendLineStatus and exits without opening the form.
                    TrendLineStatus = False
                    Exit Sub
                End If
            Else
                BG_TrendLine_Status = "No"
                Dim Aging As New FrmAging_TwoFld
                Aging.ShowDialog()
            End If
            ' Reset after the modal form closes, and also in the catch, so no path that reached
            ' the form leaves the flag raised.
            TrendLineStatus = False
        Catch ex As Exception
            TrendLineStatus = False
        End Try
    End Sub
    ''' <summary>
    ''' Quadrant classifier handler. It needs at least one character field (gCFStr) and one numeric
    ''' field (gCFNum).
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_ForClassifier_Quadrant()
        Try
            Call LoadGlobalVariables()
            ' The rename message does not exit. It drops past the Else block to the usage record
            ' after the Try.
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                ' These two checks run before any flag is set, so their exits need no cleanup.
                ' Exit Sub also skips the usage record at the end.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The flags are raised only once both field lists are known to be non-empty.
                TrendLineStatus = True
                TrendLinefunctionType = "Quadrant"
                Dim UsdRangeCount As Integer = 0
                UsdRangeCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                If UsdRangeCount > 3000 Then
                    Dim dResult As Object
                    ' Same three-way prompt as the trend-line handlers, for used ranges over 3001
                    ' rows.
                    dResult = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbNewLine & " Click """ & "Yes" & """ to perform in background mode." & vbNewLine & " Click """ & "No" & """ to normal mode. " & vbNewLine & " Click """ & "Cancel" & """ to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    If dResult = DialogResult.Yes Then
                        BG_TrendLine_Status = "Yes"
                        Dim classifierquadrant As New Frm_PatternAnalysis1
                        classifierquadrant.ShowDialog()
                    ElseIf dResult = DialogResult.No Then
                        BG_TrendLine_Status = "No"
                        Dim classifierquadrant As New Frm_PatternAnalysis1
                        classifierquadrant.ShowDialog()
                    ElseIf dResult = DialogResult.Cancel Then
                        ' Cancel clears both flags and exits, skipping the usage record.
                        TrendLinefunctionType = ""
                        TrendLineStatus = False
                        Exit Sub
                    End If
                Else
                    ' A sheet at or under the threshold opens Frm_PatternAnalysis1 in normal mode
                    ' with no prompt.
                    BG_TrendLine_Status = "No"
                    Dim classifierquadrant As New Frm_PatternAnalysis1
                    classifierquadrant.ShowDialog()
                End If
                TrendLinefunctionType = ""
                TrendLineStatus = False
            End If
        Catch ex As Exception
            ' The catch clears the flags without a message and then falls through to the usage
            ' record.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        End Try
        ' Outside the Try, so it runs after normal completion, after the rename message and after
        ' a caught error, but not after any Exit Sub.
        eCAAT_UpdateMostUsedFunctions("Quadrant Analysis")
    End Sub
    ''' <summary>
    ''' Percentile classifier handler. It follows the quadrant flow, sets TrendLinefunctionType to
    ''' "Percentile" and opens Frm_PercAnalysis.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_ForClassifier_Percentile()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                ' A missing character or numeric field exits before the flags are set and before
                ' the usage record.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The flags are set only after both field checks pass.
                TrendLineStatus = True
                TrendLinefunctionType = "Percentile"
                Dim UsdRangeCount As Integer = 0
                UsdRangeCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                If UsdRangeCount > 3000 Then
                    Dim dResult As Object
                    dResult = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbNewLine & " Click """ & "Yes" & """ to perform in background mode." & vbNewLine & " Click """ & "No" & """ to normal mode. " & vbNewLine & " Click """ & "Cancel" & """ to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    If dResult = DialogResult.Yes Then
                        BG_TrendLine_Status = "Yes"
                        Dim percfrm As New Frm_PercAnalysis
                        percfrm.ShowDialog()
                    ElseIf dResult = DialogResult.No Then
                        BG_TrendLine_Status = "No"
                        Dim percfrm As New Frm_PercAnalysis
                        percfrm.ShowDialog()
                    ElseIf dResult = DialogResult.Cancel Then
                        ' Cancel clears both flags and leaves before the usage record.
                        TrendLinefunctionType = ""
                        TrendLineStatus = False
                        Exit Sub
                    End If
                Else
                    BG_TrendLine_Status = "No"
                    Dim percfrm As New Frm_PercAnalysis
                    percfrm.ShowDialog()
                End If
                ' Cleared once the modal form returns, so later handlers do not see a stale
                ' "Percentile" type.
                TrendLinefunctionType = ""
                TrendLineStatus = False
            End If
        Catch ex As Exception
            ' The catch clears the flags without a message, then continues to the usage record.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        End Try
        ' Recorded on every path except the early exits for missing fields and for Cancel.
        eCAAT_UpdateMostUsedFunctions("Percentile Analysis")
    End Sub
    ''' <summary>
    ''' Cluster classifier handler. It follows the quadrant flow, sets TrendLinefunctionType to
    ''' "Cluster" and opens Frm_ClusterAnalysis.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_ForClassifier_Cluster()
        Try
            Call LoadGlobalVariables()
            If CheckVal = 1 Then
                Call EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0
                ' A missing character or numeric field exits before the flags are set and before
                ' the usage record.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' The flags are set only after both field lists are confirmed non-empty.
                TrendLineStatus = True
                TrendLinefunctionType = "Cluster"
                Dim UsdRangeCount As Integer = 0
                UsdRangeCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1
                If UsdRangeCount > 3000 Then
                    Dim dResult As Object
                    dResult = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbNewLine & " Click """ & "Yes" & """ to perform in background mode." & vbNewLine & " Click """ & "No" & """ to normal mode. " & vbNewLine & " Click """ & "Cancel" & """ to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    If dResult = DialogResult.Yes Then
                        BG_TrendLine_Status = "Yes"
                        Dim clusterfrm As New Frm_ClusterAnalysis
                        clusterfrm.ShowDialog()
                    ElseIf dResult = DialogResult.No Then
                        BG_TrendLine_Status = "No"
                        Dim clusterfrm As New Frm_ClusterAnalysis
                        clusterfrm.ShowDialog()
                    ElseIf dResult = DialogResult.Cancel Then
                        ' Cancel clears both flags and exits, skipping the usage record.
                        TrendLinefunctionType = ""
                        TrendLineStatus = False
                        Exit Sub
                    End If
                Else
                    BG_TrendLine_Status = "No"
                    Dim clusterfrm As New Frm_ClusterAnalysis
                    clusterfrm.ShowDialog()
                End If
                ' Cleared after the modal form returns, so the next handler starts with the flags
                ' reset.
                TrendLinefunctionType = ""
                TrendLineStatus = False
            End If
        Catch ex As Exception
            ' The catch clears the flags without showing a message and falls through to the usage
            ' record.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        End Try
        ' Runs after completion, the rename message or a caught error, but never after an Exit Sub
        ' inside the Try.
        eCAAT_UpdateMostUsedFunctions("Cluster Analysis")
    End Sub
End Class

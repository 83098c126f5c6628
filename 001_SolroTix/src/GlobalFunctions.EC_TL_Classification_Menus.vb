' Menu handlers for the classification and analysis tools each call LoadGlobalVariables, check
' CheckVal for a worksheet-name failure, and check that the field lists the tool needs are not
' empty. Each then opens one modal analysis form. The classification, Outliers and Pareto handlers
' set TrendLineStatus and TrendLinefunctionType before the form opens and clear both on every
' later exit, including Cancel and caught exceptions. When the active sheet's used range has more
' than 3001 rows, they first ask whether to run in background and store the answer in
' BG_TrendLine_Status as "Yes" or "No". Option Compare Text makes string comparisons in this file
' case-insensitive.
Option Compare Text

Imports System
Imports System.Data.OleDb
Imports System.Security.Cryptography
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports Microsoft.Office.Interop
Imports Microsoft.Win32

Partial Public Class GlobalFunctions

    ''' <summary>
    ''' Opens Frm_Analysis_Pattern. Usage is recorded as "Pattern Analysis" after End Try, so it is
    ''' also recorded when the name check fails or an exception is caught. Only the Exit Sub paths
    ''' skip it: an empty field list or Cancel.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_ForClassifier_Pattern()
        Try
            ' The tests below read CheckVal, gCFStr and gCFNum only after this call, so they see
            ' whatever it has just loaded for the active sheet.
            LoadGlobalVariables()

            ' A value of 1 stops the action with a rename message. This branch has no Exit Sub,
            ' unlike the cross-tab, sparkline, outlier and Pareto handlers, so control falls
            ' through to the usage record below.
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Any value of CheckVal other than 1 is set to 0 here.
                CheckVal = 0

                ' Character fields are checked before numeric ones, so when both lists are empty
                ' only the character-field message appears. Either Exit Sub also skips the usage
                ' record.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' Both flags are set before any form opens, so they hold for the whole time the
                ' dialog is shown.
                TrendLineStatus = True
                TrendLinefunctionType = "Pattern"

                Dim rowCount As Integer = 0
                ' One row of the used range is not counted. For example, a used range of 3001 rows
                ' gives 3000, which is not above the limit, so the form opens directly. A range of
                ' 3002 rows gives 3001 and brings up the Yes/No/Cancel prompt.
                rowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1

                If rowCount > 3000 Then
                    Dim ch As Object
                    ' ch holds the DialogResult as an Object, so the comparisons below are
                    ' resolved at run time. Closing the box with Escape or the title-bar button
                    ' returns Cancel, because the box has a Cancel button.
                    ch = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbCrLf & " Click ""Yes"" to perform in background mode." & vbCrLf & " Click ""No"" to normal mode. " & vbCrLf & " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    If ch = DialogResult.Yes Then
                        BG_TrendLine_Status = "Yes"
                        ' Using disposes the form when ShowDialog returns, even if it throws.
                        Using sp_goto As New Frm_Analysis_Pattern()
                            sp_goto.ShowDialog()
                        End Using
                    ElseIf ch = DialogResult.No Then
                        BG_TrendLine_Status = "No"
                        ' Here Dispose is called explicitly, so an exception from ShowDialog goes
                        ' to the Catch before Dispose runs.
                        Dim sp_goto As New Frm_Analysis_Pattern()
                        sp_goto.ShowDialog()
                        sp_goto.Dispose()
                    ElseIf ch = DialogResult.Cancel Then
                        ' Cancel clears both flags and leaves through Exit Sub, so no usage is
                        ' recorded.
                        TrendLinefunctionType = ""
                        TrendLineStatus = False
                        Exit Sub
                    End If
                Else
                    ' Sheets at or below the limit never see the prompt and always run with
                    ' BG_TrendLine_Status set to "No".
                    BG_TrendLine_Status = "No"
                    Dim sp_goto As New Frm_Analysis_Pattern()
                    sp_goto.ShowDialog()
                    sp_goto.Dispose()
                End If

                ' Both flags are cleared once the dialog returns, so no trend-line state is left
                ' set for the next menu action.
                TrendLinefunctionType = ""
                TrendLineStatus = False
            End If
        Catch ex As Exception
            ' The exception is not reported. The handler only clears the flags, then still records
            ' usage below.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        End Try

        ' Runs on every path that reaches End Try: after the form closes, after the sheet-name
        ' message, and after a caught exception.
        eCAAT_UpdateMostUsedFunctions("Pattern Analysis")
    End Sub

    ''' <summary>
    ''' Same sequence as the pattern handler, with "Quadrants" as the function type,
    ''' Frm_Data_PatternAnalysis1 as the form and "Quadrants Analysis" as the usage name.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_ForClassification_Quadrants()
        Try
            LoadGlobalVariables()

            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0

                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                TrendLineStatus = True
                TrendLinefunctionType = "Quadrants"

                Dim rowCount As Integer = 0
                ' A sheet whose used range is a single row gives 0 here, so the form opens in
                ' normal mode without a prompt.
                rowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1


                If rowCount > 3000 Then
                    Dim ch As Object
                    ch = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbCrLf & " Click ""Yes"" to perform in background mode." & vbCrLf & " Click ""No"" to normal mode. " & vbCrLf & " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    ' Yes and No open the same form; the only difference is the
                    ' BG_TrendLine_Status string set just before ShowDialog.
                    If ch = DialogResult.Yes Then
                        BG_TrendLine_Status = "Yes"
                        Dim sp_goto As New Frm_Data_PatternAnalysis1()
                        sp_goto.ShowDialog()
                    ElseIf ch = DialogResult.No Then
                        BG_TrendLine_Status = "No"
                        Dim sp_goto As New Frm_Data_PatternAnalysis1()
                        sp_goto.ShowDialog()
                    ElseIf ch = DialogResult.Cancel Then
                        ' Cancel clears both flags and returns, skipping the usage record.
                        TrendLinefunctionType = ""
                        TrendLineStatus = False
                        Exit Sub
                    End If
                Else
                    BG_TrendLine_Status = "No"
                    Dim sp_goto As New Frm_Data_PatternAnalysis1()
                    sp_goto.ShowDialog()
                End If


                ' Reached only after the form closes, because Cancel has already left the method.
                TrendLinefunctionType = ""
                TrendLineStatus = False
            End If
        Catch ex As Exception
            TrendLinefunctionType = ""
            TrendLineStatus = False
        End Try

        ' Also recorded when CheckVal was 1 or when an exception was caught.
        eCAAT_UpdateMostUsedFunctions("Quadrants Analysis")
    End Sub

    ''' <summary>
    ''' Percentile handler: the same checks and prompt, with Pertype also set to 1 before the form
    ''' opens; usage is recorded as "Percentiles".
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_ForClassification_Percentiles()
        Try
            LoadGlobalVariables()

            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0

                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                TrendLineStatus = True
                TrendLinefunctionType = "Percentiles"
                ' Pertype is set to 1 on every path that opens Frm_PercentileAnalysisData, and
                ' this method never resets it, unlike the two trend-line flags.
                Pertype = 1

                Dim rowCount As Integer = 0
                rowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1


                ' For example, 5001 used rows give 5000, which is above 3000, so the user chooses
                ' background, normal or cancel.
                If rowCount > 3000 Then
                    Dim ch As Object
                    ch = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbCrLf & " Click ""Yes"" to perform in background mode." & vbCrLf & " Click ""No"" to normal mode. " & vbCrLf & " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    If ch = DialogResult.Yes Then
                        BG_TrendLine_Status = "Yes"
                        Dim sp_goto As New Frm_PercentileAnalysisData()
                        sp_goto.ShowDialog()
                    ElseIf ch = DialogResult.No Then
                        BG_TrendLine_Status = "No"
                        Dim sp_goto As New Frm_PercentileAnalysisData()
                        sp_goto.ShowDialog()
                    ElseIf ch = DialogResult.Cancel Then
                        ' Cancel clears both flags and records no usage.
                        TrendLinefunctionType = ""
                        TrendLineStatus = False
                        Exit Sub
                    End If
                Else
                    BG_TrendLine_Status = "No"
                    Dim sp_goto As New Frm_PercentileAnalysisData()
                    sp_goto.ShowDialog()
                End If

                TrendLinefunctionType = ""
                TrendLineStatus = False
            End If
        Catch ex As Exception
            ' An exception clears both flags without a message, and the usage record after End Try
            ' still runs.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        End Try

        eCAAT_UpdateMostUsedFunctions("Percentiles")
    End Sub

    ''' <summary>
    ''' Clusters handler: the same checks, prompt and flag handling as the other classification
    ''' handlers, opening Frm_Cluster and recording usage as "Clusters".
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_ForClassification_Clusters()
        Try
            LoadGlobalVariables()

            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0

                ' Both a character and a numeric field are required, so a sheet with only one kind
                ' of field cannot open the cluster form.
                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                TrendLineStatus = True
                TrendLinefunctionType = "Clusters"

                Dim rowCount As Integer = 0
                rowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1


                If rowCount > 3000 Then
                    Dim ch As Object
                    ch = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbCrLf & " Click ""Yes"" to perform in background mode." & vbCrLf & " Click ""No"" to normal mode. " & vbCrLf & " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    If ch = DialogResult.Yes Then
                        BG_TrendLine_Status = "Yes"
                        Dim sp_goto As New Frm_Cluster()
                        sp_goto.ShowDialog()
                    ElseIf ch = DialogResult.No Then
                        BG_TrendLine_Status = "No"
                        Dim sp_goto As New Frm_Cluster()
                        sp_goto.ShowDialog()
                    ElseIf ch = DialogResult.Cancel Then
                        ' Cancel clears both flags and records no usage.
                        TrendLinefunctionType = ""
                        TrendLineStatus = False
                        Exit Sub
                    End If
                Else
                    BG_TrendLine_Status = "No"
                    Dim sp_goto As New Frm_Cluster()
                    sp_goto.ShowDialog()
                End If

                ' Clearing happens only on the paths where the form was shown; the early Exit Sub
                ' paths above never set the flags.
                TrendLinefunctionType = ""
                TrendLineStatus = False
            End If
        Catch ex As Exception
            TrendLinefunctionType = ""
            TrendLineStatus = False
        End Try

        ' Reached after the sheet-name message as well, because that branch does not exit.
        eCAAT_UpdateMostUsedFunctions("Clusters")

    End Sub

    ''' <summary>
    ''' Differs from Mnu_EC_TL_ForClassifier_Pattern only in the form it opens (Frm_Pattern), the
    ''' function type "Patterns" and the usage name "Patterns".
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_ForClassification_Patterns()
        Try
            LoadGlobalVariables()

            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CheckVal = 0

                If gCFStr.Count = 0 Then
                    MessageBox.Show("No Character Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                TrendLineStatus = True
                TrendLinefunctionType = "Patterns"

                Dim rowCount As Integer = 0
                rowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1

                ' The same limit as the other handlers: the prompt appears only when the used
                ' range has 3002 or more rows.
                If rowCount > 3000 Then
                    Dim ch As Object
                    ch = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbCrLf & " Click ""Yes"" to perform in background mode." & vbCrLf & " Click ""No"" to normal mode. " & vbCrLf & " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    If ch = DialogResult.Yes Then
                        BG_TrendLine_Status = "Yes"
                        Dim sp_goto As New Frm_Pattern()
                        sp_goto.ShowDialog()
                    ElseIf ch = DialogResult.No Then
                        BG_TrendLine_Status = "No"
                        Dim sp_goto As New Frm_Pattern()
                        sp_goto.ShowDialog()
                    ElseIf ch = DialogResult.Cancel Then
                        ' Cancel clears both flags and records no usage.
                        TrendLinefunctionType = ""
                        TrendLineStatus = False
                        Exit Sub
                    End If
                Else
                    BG_TrendLine_Status = "No"
                    Dim sp_goto As New Frm_Pattern()
                    sp_goto.ShowDialog()
                End If

                TrendLinefunctionType = ""
                TrendLineStatus = False
            End If
        Catch ex As Exception
            TrendLinefunctionType = ""
            TrendLineStatus = False
        End Try

        eCAAT_UpdateMostUsedFunctions("Patterns")
    End Sub


    'Add ons
    Public Shared Sub Mnu_EC_TL_Ana_ForCrossTab()
        ' TCAAT_TrendlineStatus is a string. It is set to "False" before the Try, so it is set
        ' even if LoadGlobalVariables throws. This handler never touches TrendLineStatus and
        ' records no usage.
        TCAAT_TrendlineStatus = "False"
        Try
            LoadGlobalVariables()

            ' Unlike the classification handlers, a failed name check exits here, before any field
            ' list is tested.
            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                CheckVal = 0
            End If

            ' Only numeric fields are required; character fields are not checked, and there is no
            ' row-count prompt.
            If gCFNum.Count = 0 Then
                MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim sp_goto As New Frm_TransposeSpecial()
            ' Any exception ends the action, and the Catch shows its message.
            sp_goto.ShowDialog()
        Catch ex As Exception
            ' Unlike the classification handlers, this handler shows the exception message to the
            ' user.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Shared Sub Mnu_EC_TL_Ana_ForSpartlines()
        ' Same entry sequence as the cross-tab handler: the string flag is set first, then the
        ' name and numeric-field checks run before Frm_Sparklines opens.
        TCAAT_TrendlineStatus = "False"
        Try

            LoadGlobalVariables()

            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                CheckVal = 0
            End If

            ' An empty numeric field list ends the action before the form is created.
            If gCFNum.Count = 0 Then
                MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim sp_goto As New Frm_Sparklines()
            sp_goto.ShowDialog()
        Catch ex As Exception
            ' Any exception from loading, checking or the form is shown as an error message; no
            ' flags need clearing here.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Outlier handler: numeric fields only, the same background prompt and trend-line flags, and
    ''' no usage record on any path.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_Ana_ForOutliers()
        Try

            ' The inner Catch handles every exception from the body, so the outer Catch only sees
            ' one raised inside that inner Catch, and it ignores it.
            Try
                LoadGlobalVariables()

                If CheckVal = 1 Then
                    EndProgressBar()
                    MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    CheckVal = 0
                End If

                ' Only the numeric field list is tested, so character fields are not required for
                ' outlier analysis.
                If gCFNum.Count = 0 Then
                    MessageBox.Show("No Numeric Field available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If


                ' The flags are set only after both checks pass, so the early exits above leave
                ' them untouched.
                TrendLineStatus = True
                TrendLinefunctionType = "Outliers"
                Dim rowCount As Integer = 0
                rowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1

                ' For example, 3500 used rows give 3499, which is above 3000, so the user is asked
                ' before FrmAnalysisOutLiers opens.
                If rowCount > 3000 Then
                    Dim ch As Object
                    ch = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbCrLf & " Click ""Yes"" to perform in background mode." & vbCrLf & " Click ""No"" to normal mode. " & vbCrLf & " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                    If ch = DialogResult.Yes Then
                        BG_TrendLine_Status = "Yes"
                        Dim sp_goto As New FrmAnalysisOutLiers()
                        sp_goto.ShowDialog()
                    ElseIf ch = DialogResult.No Then
                        BG_TrendLine_Status = "No"
                        Dim sp_goto As New FrmAnalysisOutLiers()
                        sp_goto.ShowDialog()
                    ElseIf ch = DialogResult.Cancel Then
                        ' Cancel clears TrendLineStatus and "Outliers" before returning.
                        TrendLinefunctionType = ""
                        TrendLineStatus = False
                        Exit Sub
                    End If
                Else
                    BG_TrendLine_Status = "No"
                    Dim sp_goto As New FrmAnalysisOutLiers()
                    sp_goto.ShowDialog()
                End If

                ' Reached after the dialog closes on the Yes, No and small-sheet paths; Cancel has
                ' already cleared the flags and returned.
                TrendLinefunctionType = ""
                TrendLineStatus = False
            Catch ex As Exception
                ' A failure clears both flags without a message.
                TrendLinefunctionType = ""
                TrendLineStatus = False
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Pareto handler: needs at least one field of any kind, uses the same background prompt and
    ''' flag handling, and records no usage.
    ''' </summary>
    Public Shared Sub Mnu_EC_TL_Ana_ForPareto()
        Try
            LoadGlobalVariables()

            If CheckVal = 1 Then
                EndProgressBar()
                MessageBox.Show("Please rename Worksheet with valid name (without special characters).", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                CheckVal = 0
            End If

            ' gCFAllFields is the only list checked, so a sheet with only character or only
            ' numeric fields can still open Frm_ParatoAnalysis.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            TrendLineStatus = True
            TrendLinefunctionType = "Pareto"

            Dim rowCount As Integer = 0
            ' For example, 3001 used rows give 3000, which is not above the limit, so the form
            ' opens in normal mode with no prompt.
            rowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count - 1

            If rowCount > 3000 Then
                Dim ch As Object
                ch = MessageBox.Show("This function will take some time, Do you want to perform in background?" & vbCrLf & " Click ""Yes"" to perform in background mode." & vbCrLf & " Click ""No"" to normal mode. " & vbCrLf & " Click ""Cancel"" to exit", "eCAAT", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
                If ch = DialogResult.Yes Then
                    BG_TrendLine_Status = "Yes"
                    Dim sp_goto As New Frm_ParatoAnalysis()
                    sp_goto.ShowDialog()
                ElseIf ch = DialogResult.No Then
                    BG_TrendLine_Status = "No"
                    Dim sp_goto As New Frm_ParatoAnalysis()
                    sp_goto.ShowDialog()
                ElseIf ch = DialogResult.Cancel Then
                    ' Cancel clears TrendLineStatus and "Pareto" before returning.
                    TrendLinefunctionType = ""
                    TrendLineStatus = False
                    Exit Sub
                End If
            Else
                BG_TrendLine_Status = "No"
                Dim sp_goto As New Frm_ParatoAnalysis()
                sp_goto.ShowDialog()
            End If

            ' Clears the flags once the form has closed.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        Catch ex As Exception
            ' The exception is swallowed silently after the flags are cleared.
            TrendLinefunctionType = ""
            TrendLineStatus = False
        End Try

    End Sub
End Class

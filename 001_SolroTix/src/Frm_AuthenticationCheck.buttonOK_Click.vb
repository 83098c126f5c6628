' Runs the authentication-check dialog's OK, Help and Cancel buttons inside the Excel add-in. OK
' validates the chosen sheets and field lists on whichever tab is active, then builds SQL
' fragments into shared gRe* globals: a select list that aliases primary columns as pf./p_ and
' secondary columns as sf./s_, and a join condition of matching fields joined with AND. Those
' values are copied into the ALgRe* audit-log globals. OK then either records a template step or
' calls FrmResultsEarlyBinding, reads cDs, and shows or exports the rows through FrmNavigate.
' Option Compare Text makes the "=" string tests below case-insensitive, so "true" and "yes" also
' match.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.Data.OleDb
Imports SolroTix.ExtensionMethods


Partial Public Class Frm_AuthenticationCheck
    Inherits System.Windows.Forms.Form

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        ' When the lambda mode flag is set, the whole OK action is handed to
        ' eLambda_AuthenticationCheck_Function and none of the validation or query building below
        ' runs.
        If eLambda_Status = "True" Then
            eLambda_AuthenticationCheck_Function()
            Return
        End If
        Try
            ' The selected tab decides which set of controls is read: the plain names here, or the
            ' "1"-suffixed copies for "MulWorkBook". Any other tab name skips both branches and
            ' only restores alerts and screen updating.
            If tabCtrlAppend.SelectedTab.Name = "SelectFile" Then
                ' The gRe* strings are cleared first because the loops below append to them. In
                ' VB, Nothing & "x" gives "x", so each build starts from empty.
                EmptyGlobalVariables()
                gReActualcond = Nothing
                Try
                    gRePeriodType = Nothing
                    gReIncrVal = Nothing
                    gReMaxVal = Nothing
                    gReMinVal = Nothing

                    ' In VB a String compared with Nothing is treated as the empty string, so this
                    ' catches an empty secondary-file box. It returns with no message, and
                    ' DialogResult None keeps the dialog open for correction.
                    If (CboAuthSecFile.Text = Nothing) Then
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    ' Only the presence of a selection is checked here; the loops below use every
                    ' item in the list, selected or not.
                    If lstAuthPriFlds.SelectedItem = Nothing Then
                        MessageBox.Show("Please select the Primary Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    If lstAuthSecFlds.SelectedItem = Nothing Then
                        MessageBox.Show("Please select the secondary Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    ' The two matching lists are checked by item count rather than by selection,
                    ' because every entry becomes part of the join condition.
                    If lstAuthMatchingFlds.Items.Count = 0 Then
                        MessageBox.Show("Please select the Matching character Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    If lstAuthMatchingNumFlds.Items.Count = 0 Then
                        MessageBox.Show("Please select the Matching Numeric Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    gReintFld = Nothing
                    ' gReintFld takes the integer-field combo text as typed, and it may be empty.
                    gReintFld = CboInteger.Text

                    ' gReRngFrom and gReRngTo carry the primary and secondary file names, which
                    ' later reach the audit log.
                    gReRngFrom = CboAuthPriFile.Text
                    gReRngTo = CboAuthSecFile.Text

                    ' -- Min Val CreationStart
                    Dim FileDynamic_priName As String
                    Dim FileDynamic_sedName As String

                    ' Character fields come first, then numeric fields. For primary items Name and
                    ' ID this yields "pf.[Name] as [p_Name],pf.[ID] as [p_ID]," before the
                    ' trailing comma is trimmed.
                    For I As Integer = 0 To lstAuthPriFlds.Items.Count - 1
                        gReMinVal = gReMinVal & "pf.[" & lstAuthPriFlds.Items(I) & "] as [p_" & lstAuthPriFlds.Items(I) & "],"
                    Next
                    For I As Integer = 0 To lstAuthNumPriFlds.Items.Count - 1
                        gReMinVal = gReMinVal & "pf.[" & lstAuthNumPriFlds.Items(I) & "] as [p_" & lstAuthNumPriFlds.Items(I) & "],"
                    Next

                    ' The string cannot be Nothing here, because the primary list was required to
                    ' have a selected item and so has at least one entry. TrimEnd removes every
                    ' trailing comma.
                    gReMinVal = gReMinVal.TrimEnd(",")
                    ' -- Min Val CreationEnd
                    ' -- Max Val CreationStart
                    For I As Integer = 0 To lstAuthSecFlds.Items.Count - 1
                        ' The secondary columns get the sf. alias and the s_ prefix, so same-named
                        ' fields from the two sheets stay distinct in the result; gReIncrVal then
                        ' joins both lists with a comma.
                        gReMaxVal = gReMaxVal & "sf.[" & lstAuthSecFlds.Items(I) & "] as [s_" & lstAuthSecFlds.Items(I) & "],"
                    Next
                    For I As Integer = 0 To lstAuthSecNumFlds.Items.Count - 1
                        gReMaxVal = gReMaxVal & "sf.[" & lstAuthSecNumFlds.Items(I) & "] as [s_" & lstAuthSecNumFlds.Items(I) & "],"
                    Next

                    gReMaxVal = gReMaxVal.TrimEnd(",")
                    ' -- Max Val CreationEnd

                    gReIncrVal = gReMinVal & "," & gReMaxVal

                    For I As Integer = 0 To lstAuthMatchingFlds.Items.Count - 1
                        ' Every matching entry, character then numeric, is followed by " AND ".
                        ' For entries X and Y the string becomes "X AND Y AND " before trimming.
                        gRePeriodType = gRePeriodType & lstAuthMatchingFlds.Items(I) & " AND "
                    Next

                    For I As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                        gRePeriodType = gRePeriodType & lstAuthMatchingNumFlds.Items(I) & " AND "
                    Next

                    ' The four trims must run in this order to strip the final " AND". Tracing "X
                    ' AND Y AND ": the space trim gives "X AND Y AND", then D gives "X AND Y AN",
                    ' N gives "X AND Y A", and A gives "X AND Y " with one trailing space left.
                    ' The trim stops at the space before "AND", so letters at the end of Y are not
                    ' touched.
                    gRePeriodType = gRePeriodType.TrimEnd(" ")
                    gRePeriodType = gRePeriodType.TrimEnd("D")
                    gRePeriodType = gRePeriodType.TrimEnd("N")
                    gRePeriodType = gRePeriodType.TrimEnd("A")

                    ' If the combo has no selected item, SelectedItem is Nothing and ToString
                    ' throws, so the inner Catch shows the generic error instead.
                    FileDynamic_priName = CboAuthPriFile.SelectedItem.ToString()
                    FileDynamic_sedName = CboAuthSecFile.SelectedItem.ToString()

                    ' The table names held in tabname and setabname are rewritten to the [pf] and
                    ' [sf] aliases used by the select lists. String.Replace is case-sensitive
                    ' regardless of Option Compare Text, so the bracketed names must match
                    ' exactly.
                    gRePeriodType = gRePeriodType.Replace("[" & tabname & "]", "[pf]")
                    gRePeriodType = gRePeriodType.Replace("[" & setabname & "]", "[sf]")
                    gRePeriodType = gRePeriodType.Replace(" Equals ", " = ")
                    gRePeriodType = gRePeriodType.Replace(" Like ", " Like ")
                    ' The display words "Equals", "Starts with" and "Ends with" become SQL
                    ' operators. Both "with" forms become Like, so any wildcard pattern has to be
                    ' part of the operand text itself.
                    gRePeriodType = gRePeriodType.Replace(" Starts with ", " Like ")
                    gRePeriodType = gRePeriodType.Replace(" Ends with ", " Like ")

                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.DisplayFormulaBar = True

                    ' Close does not end this handler; the remaining statements still run after
                    ' the dialog is closed.
                    Me.Close()
                    GFName = "AuthenticationCheck" : Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    ' The audit-log globals are cleared and then refilled from the values just
                    ' built. gReFirstFld and gReSecFld are not assigned in this handler and pass
                    ' on whatever they hold at this point. ALgReCondtoDisp records the secondary
                    ' table name.
                    EmptyAuditLogVariables()
                    ALgRechkFunc = GFName
                    ALgRetypofFunc = GFName
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgReIncrVal = gReIncrVal
                    ALgRePeriodType = gRePeriodType
                    ALgReCondtoDisp = setabname
                    ALgReActualcond = gReActualcond
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReintFld = gReintFld

                    ' In template mode the query is not run. The step is only added to the
                    ' template log with re-run status cleared.
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "Relate- Authentication Check"
                        AddTo_TemplateLog(1)
                    Else
                        Dim FrmObj As New FrmNavigate
                        STartProgressBar()
                        With FrmObj
                            ' A True result means the code goes on to read cDs.Tables(0). False
                            ' shows WINCER_Err_Msg, and each exit path disposes the unused
                            ' FrmNavigate.
                            If FrmResultsEarlyBinding() = True Then
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    .Dispose()
                                    Exit Sub
                                Else
                                    ' The Excel-sheet option turns off alerts and screen updating
                                    ' while LoadClassify and ExportToExcel run, then restores
                                    ' both. It exits before the audit-log entry and the grid
                                    ' dialog, so an export writes no AddToAuditLog record.
                                    If (Rb_ExcelSheet.Checked = True) Then
                                        Globals.ThisAddIn.Application.DisplayAlerts = False
                                        Globals.ThisAddIn.Application.ScreenUpdating = False
                                        .LoadClassify()
                                        .ExportToExcel()
                                        EndProgressBar()
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        .Dispose()
                                        Exit Sub

                                    End If
                                End If

                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                .Dispose()
                                Exit Sub
                            End If

                            EndProgressBar()

                            ' The audit entry is written with the row count before the grid is
                            ' shown. ShowDialog blocks until the user closes the results, and the
                            ' form is disposed after that.
                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                            ' DoubleBuffered is called on the results grid through
                            ' SolroTix.ExtensionMethods.
                            .DataGridView1.DoubleBuffered(True)
                            .ShowDialog()
                            .Dispose()
                            FrmObj = Nothing
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            EndProgressBar()
                        End With
                    End If
                Catch
                    ' Any failure inside the build or run steps lands here. The dialog is closed,
                    ' the cursor and progress bar are reset, and the generic message is shown
                    ' without exception details.
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    EndProgressBar()
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Exit Sub

                End Try
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            ElseIf tabCtrlAppend.SelectedTab.Name = "MulWorkBook" Then

                ' Mirrors the first branch using the "1"-suffixed controls. It has no Excel-sheet
                ' export choice and deletes the secondary worksheet once the Try block finishes.
                EmptyGlobalVariables()
                gReActualcond = Nothing
                Try
                    gRePeriodType = Nothing
                    gReIncrVal = Nothing
                    gReMaxVal = Nothing
                    gReMinVal = Nothing

                    If (CboAuthSecFile1.Text = Nothing) Then
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    If lstAuthPriFlds1.SelectedItem = Nothing Then
                        MessageBox.Show("Please select the Primary Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    If lstAuthSecFlds1.SelectedItem = Nothing Then
                        MessageBox.Show("Please select the secondary Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    If lstAuthMatchingFlds1.Items.Count = 0 Then
                        MessageBox.Show("Please select the Matching character Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    If lstAuthMatchingNumFlds1.Items.Count = 0 Then
                        MessageBox.Show("Please select the Matching Numeric Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                    gReintFld = Nothing
                    gReintFld = CboInteger1.Text

                    gReRngFrom = CboAuthPriFile1.Text
                    gReRngTo = CboAuthSecFile1.Text

                    ' -- Min Val CreationStart
                    Dim FileDynamic_priName As String
                    Dim FileDynamic_sedName As String

                    For I As Integer = 0 To lstAuthPriFlds1.Items.Count - 1
                        gReMinVal = gReMinVal & "pf.[" & lstAuthPriFlds1.Items(I) & "] as [p_" & lstAuthPriFlds1.Items(I) & "],"
                    Next
                    For I As Integer = 0 To lstAuthNumPriFlds1.Items.Count - 1
                        gReMinVal = gReMinVal & "pf.[" & lstAuthNumPriFlds1.Items(I) & "] as [p_" & lstAuthNumPriFlds1.Items(I) & "],"
                    Next

                    gReMinVal = gReMinVal.TrimEnd(",")
                    ' -- Min Val CreationEnd
                    ' -- Max Val CreationStart
                    For I As Integer = 0 To lstAuthSecFlds1.Items.Count - 1
                        gReMaxVal = gReMaxVal & "sf.[" & lstAuthSecFlds1.Items(I) & "] as [s_" & lstAuthSecFlds1.Items(I) & "],"
                    Next
                    For I As Integer = 0 To lstAuthSecNumFlds1.Items.Count - 1
                        gReMaxVal = gReMaxVal & "sf.[" & lstAuthSecNumFlds1.Items(I) & "] as [s_" & lstAuthSecNumFlds1.Items(I) & "],"
                    Next

                    gReMaxVal = gReMaxVal.TrimEnd(",")
                    ' -- Max Val CreationEnd

                    gReIncrVal = gReMinVal & "," & gReMaxVal

                    For I As Integer = 0 To lstAuthMatchingFlds1.Items.Count - 1
                        gRePeriodType = gRePeriodType & lstAuthMatchingFlds1.Items(I) & " AND "
                    Next

                    For I As Integer = 0 To lstAuthMatchingNumFlds1.Items.Count - 1
                        gRePeriodType = gRePeriodType & lstAuthMatchingNumFlds1.Items(I) & " AND "
                    Next

                    gRePeriodType = gRePeriodType.TrimEnd(" ")
                    gRePeriodType = gRePeriodType.TrimEnd("D")
                    gRePeriodType = gRePeriodType.TrimEnd("N")
                    gRePeriodType = gRePeriodType.TrimEnd("A")

                    FileDynamic_priName = CboAuthPriFile1.SelectedItem.ToString()
                    FileDynamic_sedName = CboAuthSecFile1.SelectedItem.ToString()

                    gRePeriodType = gRePeriodType.Replace("[" & tabname & "]", "[pf]")
                    gRePeriodType = gRePeriodType.Replace("[" & setabname & "]", "[sf]")
                    gRePeriodType = gRePeriodType.Replace(" Equals ", " = ")
                    gRePeriodType = gRePeriodType.Replace(" Like ", " Like ")
                    gRePeriodType = gRePeriodType.Replace(" Starts with ", " Like ")
                    gRePeriodType = gRePeriodType.Replace(" Ends with ", " Like ")

                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Globals.ThisAddIn.Application.DisplayFormulaBar = True

                    Me.Close()
                    GFName = "AuthenticationCheck" : Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    EmptyAuditLogVariables()
                    ALgRechkFunc = GFName
                    ALgRetypofFunc = GFName
                    ALgReFirstFld = gReFirstFld
                    ALgReSecFld = gReSecFld
                    ALgReMinVal = gReMinVal
                    ALgReMaxVal = gReMaxVal
                    ALgReIncrVal = gReIncrVal
                    ALgRePeriodType = gRePeriodType
                    ALgReCondtoDisp = setabname
                    ALgReActualcond = gReActualcond
                    ALgReRngFrom = gReRngFrom
                    ALgReRngTo = gReRngTo
                    ALgReintFld = gReintFld

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "Relate- Authentication Check"
                        AddTo_TemplateLog(1)
                    Else
                        Dim FrmObj As New FrmNavigate
                        STartProgressBar()
                        With FrmObj
                            If FrmResultsEarlyBinding() = True Then
                                ' With zero rows the form is disposed and the handler exits; any
                                ' other count falls through to the grid display.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    .Dispose()
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                EndProgressBar()
                                .Dispose()
                                Exit Sub
                            End If

                            EndProgressBar()

                            AddToAuditLog(cDs.Tables(0).Rows.Count)
                            .DataGridView1.DoubleBuffered(True)
                            .ShowDialog()
                            .Dispose()
                            FrmObj = Nothing
                            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                            EndProgressBar()
                        End With
                    End If
                Catch
                    Me.Close()
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    EndProgressBar()
                    MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                    Exit Sub

                End Try

                ' DisplayAlerts is turned off so Excel deletes the worksheet named by SecFile
                ' without a confirmation prompt. This line is reached only after the template-log
                ' step or after the grid dialog closes. It is not reached after validation exits,
                ' an empty result, a failed query or the inner Catch.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.Worksheets(SecFile).Delete()
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault

            End If

            ' Alerts and screen updating are turned back on after either branch finishes normally.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        Catch ex As Exception
            ' The outer handler covers errors outside the inner Try, such as reading SelectedTab
            ' or deleting the worksheet. It restores Excel's alert, screen-update and cursor state
            ' before showing the generic message.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        ' eCAAT_BI_SelectState chooses between the two help files; both open the same topic page.
        If eCAAT_BI_SelectState = True Then

            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "AuthenticationCheck.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "AuthenticationCheck.html")
        End If
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' Cancel only closes the form; none of the gRe* or audit-log globals are touched, and a
        ' garbage collection is forced afterwards.
        Me.Close()
        GC.Collect()
    End Sub

End Class

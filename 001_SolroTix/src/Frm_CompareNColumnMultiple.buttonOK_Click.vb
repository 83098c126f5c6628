' Runs the chosen three-way sheet comparison. It checks the options, turns the checked columns of
' the first, second and third sheets into aliased select-list text, and leaves that text, the
' sheet names and audit values in shared fields. It then calls the argument-less
' FrmResultsEarlyBinding and reads cDs.Tables(0). With exactly one option ticked, a modal
' FrmNavigate is shown. With several ticked, each one runs in a fixed order, binds to
' DataGridView2 and goes through Load_Excel, and a new .xlsx is saved first when that choice is
' on. Option Compare Text makes string tests such as eCTemp = "Yes" ignore case.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_CompareNColumnMultiple
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Order matters here. The column lists and sheet names must be stored in shared fields before
    ''' FrmResultsEarlyBinding is called, and the audit fields must be loaded before AddToAuditLog
    ''' runs. A single-option run stops at the first failed binding, empty result or exception. A
    ''' multi-option run processes MatchBothTable, OnlyInPrimary, OnlyInSecondary, OnlyInThird,
    ''' AllInPrimary and then AllInBoth. An exception caught in any of these blocks returns from the
    ''' handler at once, so the options after it are not run.
    ''' </summary>
    Private Sub buttonOK_Click(sender As System.Object, e As System.EventArgs) Handles buttonOK.Click
        ' Both switches stay off for the whole run, so Excel neither redraws nor raises prompts
        ' while results are produced and written, including the SaveAs of a new workbook. The
        ' Finally at the end switches them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' GFName is copied into ALgRechkFunc and ALgRetypofFunc by every option block. It
        ' therefore has to hold this function's name before any block starts.
        GFName = "CompareNColumn_Multiple"
        ' Clearing and then replacing the DataSet drops the tables of any earlier run. As a
        ' result, cDs.Tables(0), read after each binding call below, can only hold data produced
        ' during this click.
        cDs.Tables.Clear()
        cDs = New DataSet()
        Try
            ' Exceptions raised inside these checks land in the empty Catch below, and the run
            ' carries on. Only the explicit Returns stop the handler here.
            Try
                ' With all six option boxes clear there is nothing to compute. The user is told,
                ' and the handler returns before the progress indicator starts or any column list
                ' is built.
                If Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInSecondary.Checked = False And Chk_OnlyInThird.Checked = False And Chk_AllInPrimary.Checked = False And Chk_AllInBoth.Checked = False Then
                    MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End If
                ' A folder and a file name are demanded only for the new-workbook choice, which
                ' later joins them as folder & "\" & name & ".xlsx". The existing-workbook choice
                ' and the single-option runs use neither box.
                If Rb_NewWorkbook.Checked = True Then
                    If Txt_Selectedpath.Text = "" Then
                        MessageBox.Show("Please select path to save this workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                    If Txt_TempName.Text = "" Then
                        MessageBox.Show("Please enter workbook name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End If
                End If
            Catch ex As Exception
            End Try
            ' From this point the progress indicator is running. Every exit path below calls
            ' EndProgressBar, some of them more than once on the same path.
            Call STartProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' EmptyGlobalVariables runs before the column lists are built. The loops below append
            ' to gReMinVal and gReMaxVal with &, so whatever those fields hold after this call
            ' becomes the start of the new text.
            Call EmptyGlobalVariables()
            ' SecFldToDisplay is cleared here because the third-sheet loop appends to it.
            ' gReActualcond is cleared so that the audit copy below carries Nothing as its
            ' condition.
            SecFldToDisplay = Nothing
            gReActualcond = Nothing
            Try
                ' The key column picked in each single-select list is wrapped in brackets; for
                ' example, InvoiceNo becomes [InvoiceNo]. With no item selected, SelectedItem is
                ' Nothing, and VB's & treats it as empty text, giving []. Both values are later
                ' copied into the audit fields.
                gReFirstFld = "[" & Lst_PriFld.SelectedItem & "]"
                gReSecFld = "[" & Lst_SecFld.SelectedItem & "]"
                ' Each option block sets gReintFld to its own label. That label becomes
                ' ALgReintFld in the audit snapshot, so it is cleared here until an option is
                ' chosen.
                gReintFld = Nothing
                ' Adds one entry per checked first-sheet column, in CheckedItems order. With
                ' Amount and Date checked, the text becomes pf.[Amount] as [p_Amount],pf.[Date] as
                ' [p_Date], followed by a trailing comma.
                For i = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1
                    ' The + operators bind tighter than &, so "]" + " as " and "[p_" + name + "]"
                    ' are joined first. Because every operand is a string, the result is the same
                    ' as plain concatenation in written order.
                    gReMinVal = gReMinVal & "pf." & "[" & Lst_SF_3_PriFld.CheckedItems(i).ToString & "]" + " as " & "[p_" + Lst_SF_3_PriFld.CheckedItems(i).ToString + "]" & ","
                Next
                ' TrimEnd strips the comma left after the last entry, so ...as [p_Date], becomes
                ' ...as [p_Date]. Each entry ends in "]" before its comma, so nothing else is
                ' removed.
                gReMinVal = gReMinVal.TrimEnd(",")
                ' Builds the second-sheet list with alias sf and prefix s_. The p_, s_ and t_
                ' prefixes keep same-named columns apart: Amount checked in all three sheets
                ' yields p_Amount, s_Amount and t_Amount as separate output names.
                For i = 0 To Lst_SF_3_SecFld.CheckedItems.Count - 1
                    gReMaxVal = gReMaxVal & "sf." & "[" & Lst_SF_3_SecFld.CheckedItems(i).ToString & "]" + " as " & "[s_" + Lst_SF_3_SecFld.CheckedItems(i).ToString + "]" & ","
                Next
                gReMaxVal = gReMaxVal.TrimEnd(",")
                ' Third-sheet columns use alias tf and prefix t_. They are collected in
                ' SecFldToDisplay rather than in a gRe field.
                For i = 0 To Lst_SF_3_ThdFld.CheckedItems.Count - 1
                    SecFldToDisplay = SecFldToDisplay & "tf." & "[" & Lst_SF_3_ThdFld.CheckedItems(i).ToString & "]" + " as " & "[t_" + Lst_SF_3_ThdFld.CheckedItems(i).ToString + "]" & ","
                Next
                ' If no third-sheet column is checked, SecFldToDisplay is still Nothing from the
                ' reset above. This TrimEnd call then throws, and control goes to the Catch near
                ' the end, which closes the form and restores Excel without running any option.
                SecFldToDisplay = SecFldToDisplay.TrimEnd(",")
                gReTblNo = gCurrentFileNo
                ' The Excel cursor is reset and the formula bar is shown again before this dialog
                ' closes.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                ' The dialog closes before any query runs. This handler keeps executing after
                ' Close returns and still reads this form's option boxes and checked lists below.
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                ' GFName is set again to the value it received at the start, just before the audit
                ' blocks copy it.
                GFName = "CompareNColumn_Multiple" 'Function name
                ' Dispatch: each ElseIf matches exactly one option ticked with the other five
                ' clear. Any mix of two or more ticked options falls through to the Else, which
                ' runs them one after another. For example, MatchBothTable alone lands here, while
                ' MatchBothTable plus OnlyInPrimary goes to the Else.
                If (Chk_MatchBothTable.Checked = True) And (Chk_OnlyInPrimary.Checked = False) And (Chk_OnlyInSecondary.Checked = False) And (Chk_OnlyInThird.Checked = False) And (Chk_AllInPrimary.Checked = False) And (Chk_AllInBoth.Checked = False) Then
                    ' StableFlds is filled only by the AllInBoth blocks. This single-option block
                    ' clears it so that no column list from an earlier run remains.
                    StableFlds = Nothing
                    ' Exceptions in the sheet-name handling are swallowed by the empty Catch
                    ' below. setabname then keeps its previous value, and the query step still
                    ' runs.
                    Try
                        ' Appends "$" to the second and third sheet names unless one is already
                        ' present. For example, Sales becomes Sales$, while Sales$ stays Sales$
                        ' rather than Sales$$. The test is Contains, not EndsWith, so a "$"
                        ' anywhere in the name also counts. Assigning SecFld to itself changes
                        ' nothing.
                        If SecFld.Contains("$") Then
                            SecFld = SecFld
                        Else
                            SecFld = SecFld + "$"
                        End If
                        If ThdFld.Contains("$") Then
                            ThdFld = ThdFld
                        Else
                            ThdFld = ThdFld + "$"
                        End If
                        ' In the matched case, setabname holds both sheets as one aliased list:
                        ' Sales and Purch give [Sales$] sf, [Purch$] tf. These sf and tf aliases
                        ' match the prefixes used in gReMaxVal and SecFldToDisplay. The other
                        ' options instead keep the two names apart in setabname and ThdTable.
                        setabname = "[" + SecFld + "] sf, [" + ThdFld + "] tf"
                    Catch ex As Exception
                    End Try
                    Try
                        ' This label reaches the audit log through ALgReintFld a few lines below.
                        gReintFld = "Records From Both the Files"
                        PrimaryVal = gReMinVal
                        ' gReIncrVal joins the three column lists into one select list. With
                        ' Amount checked in every sheet, it becomes pf.[Amount] as
                        ' [p_Amount],sf.[Amount] as [s_Amount],tf.[Amount] as [t_Amount].
                        ' PrimaryVal is the same text as gReMinVal.
                        gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                        ' The audit fields are emptied first and then loaded from this run's gRe
                        ' values. Doing it in the reverse order would wipe the snapshot before
                        ' AddToAuditLog could use it.
                        Call EmptyAuditLogVariables()
                        ALgRechkFunc = GFName
                        ALgRetypofFunc = GFName
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgReMaxVal = gReMaxVal
                        ALgReIncrVal = gReIncrVal
                        ' gRePeriodType, gReCondtoDisp, gReRngFrom and gReRngTo are not assigned
                        ' anywhere in this handler. The audit therefore receives whatever they
                        ' hold after EmptyGlobalVariables.
                        ALgRePeriodType = gRePeriodType
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReActualcond = gReActualcond
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReintFld = gReintFld
                        ' When eCTemp equals "Yes" (in any case, because of Option Compare Text),
                        ' no comparison runs. The run is only recorded through
                        ' AddTo_TemplateLog(1), with gReReRunStatus False, and the progress
                        ' indicator is ended by the common exit code further down.
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            ' temp_GFunName carries the template label. It is a fixed text that
                            ' differs from GFName, which holds the function name used in the audit
                            ' fields.
                            temp_GFunName = "Relate- 3_WayMatching" 'Function name
                            Call AddTo_TemplateLog(1)
                        Else
                            ' FrmNavigate is created before the binding call, because in this
                            ' single-option path it is the form shown with the result.
                            Dim frm As New FrmNavigate
                            ' The doubled quotes put literal quote marks into the text, so the
                            ' message reads Loading Results..."Fully Matched".
                            WINCER_PF.processThread.Show("Loading Results..." & """Fully Matched""")
                            With frm
                                ' FrmResultsEarlyBinding takes no arguments, so the shared fields
                                ' set above are everything this handler passes to it. When it
                                ' returns False, this path shows WINCER_Err_Msg, switches Excel
                                ' back on itself and returns.
                                If Not FrmResultsEarlyBinding() Then
                                    MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Call EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Return
                                End If
                                ' An empty first table ends the run with a message. No audit entry
                                ' is written and the result form is never shown.
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Return
                                End If
                                Call EndProgressBar()
                                ' The audit entry is written only after a non-empty result, and it
                                ' records the row count of the first result table.
                                Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                ' DoubleBuffered comes from the SolroTix.ExtensionMethods import.
                                ' It is applied to the result form's grid before that form is
                                ' shown.
                                .DataGridView1.DoubleBuffered(True)
                                ' ShowDialog blocks until the user closes the result form. Dispose
                                ' then frees it, because a form shown modally is not disposed when
                                ' it closes.
                                .ShowDialog()
                                .Dispose()
                            End With
                            Call EndProgressBar()
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                        End If
                    Catch ex As Exception
                        ' Any exception in the audit, binding or display steps lands here. The
                        ' cursor and Excel switches are restored and the dialog is closed. Two
                        ' boxes follow: first the exception text, then the global WINCER_Err_Msg.
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Call EndProgressBar()
                        Me.Close()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End Try

                ElseIf (Chk_MatchBothTable.Checked = False) And (Chk_OnlyInPrimary.Checked = False) And (Chk_OnlyInSecondary.Checked = False) And (Chk_OnlyInThird.Checked = False) And (Chk_AllInPrimary.Checked = False) And (Chk_AllInBoth.Checked = False) Then 'This Option
                    StableFlds = Nothing
                    Try
                        If SecFld.Contains("$") Then
                            SecFld = SecFld
                        Else
                            SecFld = SecFld + "$"
                        End If
                        If ThdFld.Contains("$") Then
                            ThdFld = ThdFld
                        Else
                            ThdFld = ThdFld + "$"
                        End If
                        setabname = SecFld
                        ThdTable = ThdFld
                        For i = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1
                            StableFlds = StableFlds & "tf." & "[" & Lst_SF_3_PriFld.CheckedItems(i).ToString & "]" + " as " & "[t_" + Lst_SF_3_PriFld.CheckedItems(i).ToString + "]" & ","
                        Next
                        StableFlds = StableFlds.TrimEnd(",")
                    Catch ex As Exception
                    End Try
                    Try
                        gReintFld = "Unmatched Records from both Tables"
                        PrimaryVal = gReMinVal
                        gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                        Call EmptyAuditLogVariables()
                        ALgRechkFunc = GFName
                        ALgRetypofFunc = GFName
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgReMaxVal = gReMaxVal
                        ALgReIncrVal = gReIncrVal
                        ALgRePeriodType = gRePeriodType
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReActualcond = gReActualcond
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReintFld = gReintFld
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "Relate- 3_WayMatching" 'Function name
                            Call AddTo_TemplateLog(1)
                        Else
                            Dim frm As New FrmNavigate
                            Call STartProgressBar()
                            With frm
                                If Not FrmResultsEarlyBinding() Then
                                    MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Call EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Return
                                End If
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Return
                                End If
                                Call EndProgressBar()
                                Call AddToAuditLog(cDs.Tables(0).Rows.Count)

                                .DataGridView1.DoubleBuffered(True)
                                .ShowDialog()
                                .Dispose()
                            End With
                            Call EndProgressBar()
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Call EndProgressBar()
                        Me.Close()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End Try
                ElseIf (Chk_MatchBothTable.Checked = False) And (Chk_OnlyInPrimary.Checked = True) And (Chk_OnlyInSecondary.Checked = False) And (Chk_OnlyInThird.Checked = False) And (Chk_AllInPrimary.Checked = False) And (Chk_AllInBoth.Checked = False) Then
                    StableFlds = Nothing
                    Try
                        If SecFld.Contains("$") Then
                            SecFld = SecFld
                        Else
                            SecFld = SecFld + "$"
                        End If
                        If ThdFld.Contains("$") Then
                            ThdFld = ThdFld
                        Else
                            ThdFld = ThdFld + "$"
                        End If
                        ' For example, Sales and Purch give setabname = Sales$ and ThdTable =
                        ' Purch$, with no brackets added here.
                        setabname = SecFld
                        ThdTable = ThdFld
                    Catch ex As Exception
                    End Try
                    Try
                        gReintFld = "All Primary Files"
                        PrimaryVal = gReMinVal
                        gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                        Call EmptyAuditLogVariables()
                        ALgRechkFunc = GFName
                        ALgRetypofFunc = GFName
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgReMaxVal = gReMaxVal
                        ALgReIncrVal = gReIncrVal
                        ALgRePeriodType = gRePeriodType
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReActualcond = gReActualcond
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReintFld = gReintFld
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "Relate- 3_WayMatching" 'Function name
                            Call AddTo_TemplateLog(1)
                        Else
                            Dim frm As New FrmNavigate
                            ' Runs the same bind, empty-check, audit and modal-display sequence as
                            ' the matched case. Only the loading text differs.
                            WINCER_PF.processThread.Show("Loading Results..." & """Only In First Sheet""")
                            With frm
                                If Not FrmResultsEarlyBinding() Then
                                    MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Call EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Return
                                End If
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Return
                                End If
                                Call EndProgressBar()
                                Call AddToAuditLog(cDs.Tables(0).Rows.Count)

                                .DataGridView1.DoubleBuffered(True)
                                .ShowDialog()
                                .Dispose()
                            End With
                            Call EndProgressBar()
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Call EndProgressBar()
                        Me.Close()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End Try
                ElseIf (Chk_MatchBothTable.Checked = False) And (Chk_OnlyInPrimary.Checked = False) And (Chk_OnlyInSecondary.Checked = True) And (Chk_OnlyInThird.Checked = False) And (Chk_AllInPrimary.Checked = False) And (Chk_AllInBoth.Checked = False) Then
                    StableFlds = Nothing
                    Try
                        If SecFld.Contains("$") Then
                            SecFld = SecFld
                        Else
                            SecFld = SecFld + "$"
                        End If
                        If ThdFld.Contains("$") Then
                            ThdFld = ThdFld
                        Else
                            ThdFld = ThdFld + "$"
                        End If
                        setabname = SecFld
                        ThdTable = ThdFld
                    Catch ex As Exception
                    End Try
                    Try
                        gReintFld = "All Secondary Files"
                        PrimaryVal = gReMinVal
                        gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                        Call EmptyAuditLogVariables()
                        ALgRechkFunc = GFName
                        ALgRetypofFunc = GFName
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgReMaxVal = gReMaxVal
                        ALgReIncrVal = gReIncrVal
                        ALgRePeriodType = gRePeriodType
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReActualcond = gReActualcond
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReintFld = gReintFld
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "Relate- 3_WayMatching" 'Function name
                            Call AddTo_TemplateLog(1)
                        Else
                            Dim frm As New FrmNavigate
                            ' Follows the same sequence as the other single-option blocks: a False
                            ' binding or an empty first table ends the run before the form is
                            ' shown.
                            WINCER_PF.processThread.Show("Loading Results..." & """Only In Second Sheet""")
                            With frm
                                If Not FrmResultsEarlyBinding() Then
                                    MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Call EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Return
                                End If
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Return
                                End If
                                Call EndProgressBar()
                                Call AddToAuditLog(cDs.Tables(0).Rows.Count)

                                .DataGridView1.DoubleBuffered(True)
                                .ShowDialog()
                                .Dispose()
                            End With
                            Call EndProgressBar()
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Call EndProgressBar()
                        Me.Close()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End Try
                ElseIf (Chk_MatchBothTable.Checked = False) And (Chk_OnlyInPrimary.Checked = False) And (Chk_OnlyInSecondary.Checked = False) And (Chk_OnlyInThird.Checked = True) And (Chk_AllInPrimary.Checked = False) And (Chk_AllInBoth.Checked = False) Then
                    StableFlds = Nothing
                    ThdTableFlds = Nothing
                    Try
                        If SecFld.Contains("$") Then
                            SecFld = SecFld
                        Else
                            SecFld = SecFld + "$"
                        End If
                        If ThdFld.Contains("$") Then
                            ThdFld = ThdFld
                        Else
                            ThdFld = ThdFld + "$"
                        End If
                        setabname = SecFld
                        ThdTable = ThdFld
                        ' Uses the same aliasing as SecFldToDisplay. For example, Ref and Qty
                        ' checked give tf.[Ref] as [t_Ref],tf.[Qty] as [t_Qty] once the trailing
                        ' comma is trimmed.
                        For i = 0 To Lst_SF_3_ThdFld.CheckedItems.Count - 1
                            ThdTableFlds = ThdTableFlds & "tf." & "[" & Lst_SF_3_ThdFld.CheckedItems(i).ToString & "]" + " as " & "[t_" + Lst_SF_3_ThdFld.CheckedItems(i).ToString + "]" & ","
                        Next
                        ThdTableFlds = ThdTableFlds.TrimEnd(",")
                    Catch ex As Exception
                    End Try
                    Try
                        gReintFld = "All Third Files"
                        PrimaryVal = gReMinVal
                        gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                        Call EmptyAuditLogVariables()
                        ALgRechkFunc = GFName
                        ALgRetypofFunc = GFName
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgReMaxVal = gReMaxVal
                        ALgReIncrVal = gReIncrVal
                        ALgRePeriodType = gRePeriodType
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReActualcond = gReActualcond
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReintFld = gReintFld
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "Relate- 3_WayMatching" 'Function name
                            Call AddTo_TemplateLog(1)
                        Else
                            Dim frm As New FrmNavigate
                            ' The loading text names the third sheet, while gReintFld above
                            ' records All Third Files for the audit.
                            WINCER_PF.processThread.Show("Loading Results..." & """Only In Third Sheet""")
                            With frm
                                If Not FrmResultsEarlyBinding() Then
                                    MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Call EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Return
                                End If
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Return
                                End If
                                Call EndProgressBar()
                                Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                .DataGridView1.DoubleBuffered(True)
                                .ShowDialog()
                                .Dispose()
                            End With
                            Call EndProgressBar()
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Call EndProgressBar()
                        Me.Close()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End Try
                ElseIf (Chk_MatchBothTable.Checked = False) And (Chk_OnlyInPrimary.Checked = False) And (Chk_OnlyInSecondary.Checked = False) And (Chk_OnlyInThird.Checked = False) And (Chk_AllInPrimary.Checked = True) And (Chk_AllInBoth.Checked = False) Then
                    StableFlds = Nothing
                    Try
                        If SecFld.Contains("$") Then
                            SecFld = SecFld
                        Else
                            SecFld = SecFld + "$"
                        End If
                        If ThdFld.Contains("$") Then
                            ThdFld = ThdFld
                        Else
                            ThdFld = ThdFld + "$"
                        End If
                        setabname = SecFld
                        ThdTable = ThdFld
                    Catch ex As Exception
                    End Try
                    Try
                        gReintFld = "All Records in Primary"
                        PrimaryVal = gReMinVal
                        gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay

                        Call EmptyAuditLogVariables()
                        ALgRechkFunc = GFName
                        ALgRetypofFunc = GFName
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgReMaxVal = gReMaxVal
                        ALgReIncrVal = gReIncrVal
                        ALgRePeriodType = gRePeriodType
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReActualcond = gReActualcond
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReintFld = gReintFld
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "Relate- 3_WayMatching" 'Function name
                            Call AddTo_TemplateLog(1)
                        Else
                            Dim frm As New FrmNavigate
                            WINCER_PF.processThread.Show("Loading Results..." & """All In Primary""")
                            With frm
                                If Not FrmResultsEarlyBinding() Then
                                    MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Call EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Return
                                End If
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Return
                                End If
                                Call EndProgressBar()
                                Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                .DataGridView1.DoubleBuffered(True)
                                .ShowDialog()
                                .Dispose()
                            End With
                            Call EndProgressBar()
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Call EndProgressBar()
                        Me.Close()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End Try
                ElseIf (Chk_MatchBothTable.Checked = False) And (Chk_OnlyInPrimary.Checked = False) And (Chk_OnlyInThird.Checked = False) And (Chk_OnlyInSecondary.Checked = False) And (Chk_AllInPrimary.Checked = False) And (Chk_AllInBoth.Checked = True) Then
                    StableFlds = Nothing
                    Try
                        If SecFld.Contains("$") Then
                            SecFld = SecFld
                        Else
                            SecFld = SecFld + "$"
                        End If
                        If ThdFld.Contains("$") Then
                            ThdFld = ThdFld
                        Else
                            ThdFld = ThdFld + "$"
                        End If
                        setabname = SecFld
                        ThdTable = ThdFld
                        For i = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1
                            ' Unlike the other lists, StableFlds holds the checked first-sheet
                            ' names bracketed but without alias or prefix. For example, Amount and
                            ' Date give [Amount],[Date].
                            StableFlds = StableFlds & "[" & Lst_SF_3_PriFld.CheckedItems(i).ToString & "]" & ","
                        Next
                        StableFlds = StableFlds.TrimEnd(",")
                    Catch ex As Exception
                    End Try
                    Try
                        gReintFld = "All Records in Both Files"
                        PrimaryVal = gReMinVal
                        gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                        Call EmptyAuditLogVariables()
                        ALgRechkFunc = GFName
                        ALgRetypofFunc = GFName
                        ALgReFirstFld = gReFirstFld
                        ALgReSecFld = gReSecFld
                        ALgReMinVal = gReMinVal
                        ALgReMaxVal = gReMaxVal
                        ALgReIncrVal = gReIncrVal
                        ALgRePeriodType = gRePeriodType
                        ALgReCondtoDisp = gReCondtoDisp
                        ALgReActualcond = gReActualcond
                        ALgReRngFrom = gReRngFrom
                        ALgReRngTo = gReRngTo
                        ALgReintFld = gReintFld
                        If eCTemp = "Yes" Then
                            gReReRunStatus = False
                            temp_GFunName = "Relate- 3_WayMatching" 'Function name
                            Call AddTo_TemplateLog(1)
                        Else
                            Dim frm As New FrmNavigate
                            ' After a non-empty result, this block logs the row count and shows
                            ' the form modally, like the other single-option blocks.
                            WINCER_PF.processThread.Show("Loading Results..." & """All In Both Sheets""")

                            With frm
                                If Not FrmResultsEarlyBinding() Then
                                    MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Call EndProgressBar()
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Return
                                End If
                                If cDs.Tables(0).Rows.Count = 0 Then
                                    Call EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Return
                                End If
                                Call EndProgressBar()
                                Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                .DataGridView1.DoubleBuffered(True)
                                .ShowDialog()
                                .Dispose()
                            End With
                            Call EndProgressBar()
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Call EndProgressBar()
                        Me.Close()
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return
                    End Try
                Else
                    ' In existing-workbook mode each ticked option is an independent If, run in
                    ' this order: matched, only-first, only-second, only-third, all-in-first,
                    ' all-in-both. cDs is not recreated between them; each block reads
                    ' cDs.Tables(0) after its own binding call.
                    If Rb_ExistingWorkbook.Checked = True Then 'Existing Worbook Selected
                        If Chk_MatchBothTable.Checked = True Then
                            Try
                                If SecFld.Contains("$") Then
                                    SecFld = SecFld
                                Else
                                    SecFld = SecFld + "$"
                                End If
                                If ThdFld.Contains("$") Then
                                    ThdFld = ThdFld
                                Else
                                    ThdFld = ThdFld + "$"
                                End If
                                ' Builds the same aliased two-sheet text as the single matched
                                ' case. SecFld and ThdFld may already carry "$" from an earlier
                                ' click, and the Contains test leaves them as they are.
                                setabname = "[" + SecFld + "] sf, [" + ThdFld + "] tf"
                            Catch ex As Exception
                            End Try
                            Try
                                gReintFld = "Records From Both the Files"
                                ' Way_ShtName is set for each option, here to All_Matched_Records,
                                ' before the binding and Load_Excel calls that follow in this
                                ' block.
                                Way_ShtName = "All_Matched_Records"
                                PrimaryVal = gReMinVal
                                gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                                Call EmptyAuditLogVariables()
                                ALgRechkFunc = GFName
                                ALgRetypofFunc = GFName
                                ALgReFirstFld = gReFirstFld
                                ALgReSecFld = gReSecFld
                                ALgReMinVal = gReMinVal
                                ALgReMaxVal = gReMaxVal
                                ALgReIncrVal = gReIncrVal
                                ALgRePeriodType = gRePeriodType
                                ALgReCondtoDisp = gReCondtoDisp
                                ALgReActualcond = gReActualcond
                                ALgReRngFrom = gReRngFrom
                                ALgReRngTo = gReRngTo
                                ALgReintFld = gReintFld
                                ' In template mode, every ticked option reaches its own
                                ' AddTo_TemplateLog(1) call. Three ticked options therefore make
                                ' three calls with the same temp_GFunName.
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "Relate- 3_WayMatching" 'Function name
                                    Call AddTo_TemplateLog(1)
                                Else
                                    Dim frm As New FrmNavigate
                                    WINCER_PF.processThread.Show("Loading Results..." & """Fully Matched""")

                                    With frm
                                        ' Unlike the single-option path, neither a failed binding
                                        ' nor an empty first table returns here. Both only end the
                                        ' progress indicator, and execution continues to the
                                        ' audit, grid and Load_Excel steps.
                                        If Not FrmResultsEarlyBinding() Then
                                            MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Call EndProgressBar()
                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                        End If
                                        Call EndProgressBar()
                                        ' The audit entry is written before the grid is bound,
                                        ' using the row count of cDs.Tables(0) at that moment.
                                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                        ' ResultDataGridViewSettings runs before binding.
                                        ' DataGridView2 here is this form's own grid, not one on
                                        ' frm. In this mode frm is created but never shown, and it
                                        ' is disposed after Load_Excel.
                                        Call ResultDataGridViewSettings()
                                        DataGridView2.DoubleBuffered(True)
                                        DataGridView2.DoubleBuffered(True)

                                        Try
                                            ' Binding can throw when the grid would get too many
                                            ' columns. DataGridView caps the sum of all column
                                            ' FillWeight values at 65535, and each new column
                                            ' defaults to 100, so 656 columns already exceed it
                                            ' (656 × 100 = 65600). The retry sets every existing
                                            ' column to weight 1, which raises the ceiling to
                                            ' 65535 columns, and binds again. If the second bind
                                            ' also fails, an exception message goes to the
                                            ' console, the dialog is closed, Excel is restored,
                                            ' the error is shown and the handler returns.
                                            DataGridView2.DataSource = cDs.Tables(0).DefaultView

                                        Catch ex As Exception
                                            Try
                                                ' column has no declared type, and
                                                ' DataGridViewColumnCollection enumerates as Object,
                                                ' so column.fillweight is bound at run time. Because
                                                ' VB late binding ignores case, the lower-case name
                                                ' still reaches FillWeight.
                                                For Each column In DataGridView2.Columns
                                                    column.fillweight = 1
                                                Next
                                                DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                            Catch ex1 As Exception
                                                ' The console gets the message of the first failure,
                                                ' ex, while the box below shows ex1, the failure of
                                                ' the retry.
                                                Console.WriteLine(ex.Message)
                                                Call EndProgressBar()
                                                Try
                                                    Me.Close()
                                                Catch
                                                End Try
                                                ' GC.Collect runs after the form has been closed and
                                                ' before the message box. The Return that follows
                                                ' skips Load_Excel and every option block after this
                                                ' one.
                                                GC.Collect()
                                                MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Return
                                            End Try

                                        End Try
                                        ' Load_Excel runs only after DataGridView2 has been bound,
                                        ' by whichever of the two bind attempts succeeded.
                                        Call Load_Excel()
                                        .Dispose()
                                    End With
                                    Call EndProgressBar()
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Call EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            End Try
                        End If
                        ' Runs the only-first block of the existing-workbook run, whether or not
                        ' the matched block ran before it. Way_ShtName becomes Only_In_Primary.
                        If Chk_OnlyInPrimary.Checked = True Then
                            Try
                                If SecFld.Contains("$") Then
                                    SecFld = SecFld
                                Else
                                    SecFld = SecFld + "$"
                                End If
                                If ThdFld.Contains("$") Then
                                    ThdFld = ThdFld
                                Else
                                    ThdFld = ThdFld + "$"
                                End If
                                ' setabname is reset to the bare second-sheet name, replacing the
                                ' aliased two-sheet text that a preceding matched block may have
                                ' left.
                                setabname = SecFld
                                ThdTable = ThdFld
                            Catch ex As Exception
                            End Try
                            Try
                                gReintFld = "All Primary Files"
                                Way_ShtName = "Only_In_Primary"
                                PrimaryVal = gReMinVal
                                gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                                Call EmptyAuditLogVariables()
                                ALgRechkFunc = GFName
                                ALgRetypofFunc = GFName
                                ALgReFirstFld = gReFirstFld
                                ALgReSecFld = gReSecFld
                                ALgReMinVal = gReMinVal
                                ALgReMaxVal = gReMaxVal
                                ALgReIncrVal = gReIncrVal
                                ALgRePeriodType = gRePeriodType
                                ALgReCondtoDisp = gReCondtoDisp
                                ALgReActualcond = gReActualcond
                                ALgReRngFrom = gReRngFrom
                                ALgReRngTo = gReRngTo
                                ALgReintFld = gReintFld
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "Relate- 3_WayMatching" 'Function name
                                    Call AddTo_TemplateLog(1)
                                Else
                                    Dim frm As New FrmNavigate
                                    ' The loading text shown for this block is Only In First
                                    ' Sheet, while Way_ShtName and gReintFld carry their own
                                    ' names.
                                    WINCER_PF.processThread.Show("Loading Results..." & """Only In First Sheet""")

                                    With frm
                                        If Not FrmResultsEarlyBinding() Then
                                            MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Call EndProgressBar()
                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                        End If
                                        Call EndProgressBar()
                                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                        Call ResultDataGridViewSettings()
                                        DataGridView2.DoubleBuffered(True)
                                        DataGridView2.DoubleBuffered(True)

                                        ' Uses the same two-step bind as the matched block. If the
                                        ' retry also fails, the handler returns, so the remaining
                                        ' ticked options are not run.
                                        Try
                                            DataGridView2.DataSource = cDs.Tables(0).DefaultView

                                        Catch ex As Exception
                                            Try
                                                For Each column In DataGridView2.Columns
                                                    column.fillweight = 1
                                                Next
                                                DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                            Catch ex1 As Exception
                                                Console.WriteLine(ex.Message)
                                                Call EndProgressBar()
                                                Try
                                                    Me.Close()
                                                Catch
                                                End Try
                                                GC.Collect()
                                                MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Return
                                            End Try

                                        End Try
                                        Call Load_Excel()
                                        .Dispose()
                                    End With
                                    Call EndProgressBar()
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Call EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            End Try
                        End If
                        ' Runs the only-second block. Way_ShtName becomes Only_In_Secondary and
                        ' the loading text is Only In Second Sheet. setabname again receives just
                        ' the second-sheet name.
                        If Chk_OnlyInSecondary.Checked = True Then
                            Try
                                If SecFld.Contains("$") Then
                                    SecFld = SecFld
                                Else
                                    SecFld = SecFld + "$"
                                End If
                                If ThdFld.Contains("$") Then
                                    ThdFld = ThdFld
                                Else
                                    ThdFld = ThdFld + "$"
                                End If
                                setabname = SecFld
                                ThdTable = ThdFld
                            Catch ex As Exception
                            End Try
                            Try
                                gReintFld = "All Secondary Files"
                                Way_ShtName = "Only_In_Secondary"
                                PrimaryVal = gReMinVal
                                gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                                Call EmptyAuditLogVariables()
                                ALgRechkFunc = GFName
                                ALgRetypofFunc = GFName
                                ALgReFirstFld = gReFirstFld
                                ALgReSecFld = gReSecFld
                                ALgReMinVal = gReMinVal
                                ALgReMaxVal = gReMaxVal
                                ALgReIncrVal = gReIncrVal
                                ALgRePeriodType = gRePeriodType
                                ALgReCondtoDisp = gReCondtoDisp
                                ALgReActualcond = gReActualcond
                                ALgReRngFrom = gReRngFrom
                                ALgReRngTo = gReRngTo
                                ALgReintFld = gReintFld
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "Relate- 3_WayMatching" 'Function name
                                    Call AddTo_TemplateLog(1)
                                Else
                                    Dim frm As New FrmNavigate
                                    ' As in the other multi-option blocks, a False binding shows
                                    ' WINCER_Err_Msg but does not stop the audit, bind and
                                    ' Load_Excel steps below.
                                    WINCER_PF.processThread.Show("Loading Results..." & """Only In Second Sheet""")
                                    With frm
                                        If Not FrmResultsEarlyBinding() Then
                                            MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Call EndProgressBar()
                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                        End If
                                        Call EndProgressBar()
                                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                        Call ResultDataGridViewSettings()
                                        DataGridView2.DoubleBuffered(True)
                                        DataGridView2.DoubleBuffered(True)

                                        ' Uses the same bind and retry. In the failure path, Close
                                        ' sits inside its own Try, so an error from Close does not
                                        ' stop the message box and the Return.
                                        Try
                                            DataGridView2.DataSource = cDs.Tables(0).DefaultView

                                        Catch ex As Exception
                                            Try
                                                For Each column In DataGridView2.Columns
                                                    column.fillweight = 1
                                                Next
                                                DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                            Catch ex1 As Exception
                                                Console.WriteLine(ex.Message)
                                                Call EndProgressBar()
                                                Try
                                                    Me.Close()
                                                Catch
                                                End Try
                                                GC.Collect()
                                                MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Return
                                            End Try

                                        End Try
                                        Call Load_Excel()
                                        .Dispose()
                                    End With
                                    Call EndProgressBar()
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Call EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            End Try
                        End If
                        ' Runs the only-third block. Only this block clears and rebuilds
                        ' ThdTableFlds from the checked third-sheet columns before setting
                        ' Way_ShtName to Only_In_Third.
                        If Chk_OnlyInThird.Checked = True Then
                            ThdTableFlds = Nothing
                            Try
                                If SecFld.Contains("$") Then
                                    SecFld = SecFld
                                Else
                                    SecFld = SecFld + "$"
                                End If
                                If ThdFld.Contains("$") Then
                                    ThdFld = ThdFld
                                Else
                                    ThdFld = ThdFld + "$"
                                End If
                                setabname = SecFld
                                ThdTable = ThdFld
                                ' Builds one entry per checked third-sheet column. For example,
                                ' Ref and Qty give tf.[Ref] as [t_Ref],tf.[Qty] as [t_Qty] once
                                ' the trailing comma is trimmed below.
                                For i = 0 To Lst_SF_3_ThdFld.CheckedItems.Count - 1
                                    ThdTableFlds = ThdTableFlds & "tf." & "[" & Lst_SF_3_ThdFld.CheckedItems(i).ToString & "]" + " as " & "[t_" + Lst_SF_3_ThdFld.CheckedItems(i).ToString + "]" & ","
                                Next
                                ThdTableFlds = ThdTableFlds.TrimEnd(",")
                            Catch ex As Exception
                            End Try

                            Try
                                gReintFld = "All Third Files"
                                Way_ShtName = "Only_In_Third"
                                PrimaryVal = gReMinVal
                                gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                                Call EmptyAuditLogVariables()
                                ALgRechkFunc = GFName
                                ALgRetypofFunc = GFName
                                ALgReFirstFld = gReFirstFld
                                ALgReSecFld = gReSecFld
                                ALgReMinVal = gReMinVal
                                ALgReMaxVal = gReMaxVal
                                ALgReIncrVal = gReIncrVal
                                ALgRePeriodType = gRePeriodType
                                ALgReCondtoDisp = gReCondtoDisp
                                ALgReActualcond = gReActualcond
                                ALgReRngFrom = gReRngFrom
                                ALgReRngTo = gReRngTo
                                ALgReintFld = gReintFld
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "Relate- 3_WayMatching" 'Function name
                                    Call AddTo_TemplateLog(1)
                                Else
                                    Dim frm As New FrmNavigate
                                    WINCER_PF.processThread.Show("Loading Results..." & """Only In Third Sheet""")
                                    With frm
                                        If Not FrmResultsEarlyBinding() Then
                                            MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Call EndProgressBar()
                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                        End If
                                        Call EndProgressBar()
                                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                        Call ResultDataGridViewSettings()
                                        DataGridView2.DoubleBuffered(True)
                                        DataGridView2.DoubleBuffered(True)

                                        ' Uses the same bind and retry. A second failure returns
                                        ' before Load_Excel, so nothing is written for this option
                                        ' or for the ones after it.
                                        Try
                                            DataGridView2.DataSource = cDs.Tables(0).DefaultView

                                        Catch ex As Exception
                                            Try
                                                For Each column In DataGridView2.Columns
                                                    column.fillweight = 1
                                                Next
                                                DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                            Catch ex1 As Exception
                                                Console.WriteLine(ex.Message)
                                                Call EndProgressBar()
                                                Try
                                                    Me.Close()
                                                Catch
                                                End Try
                                                GC.Collect()
                                                MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Return
                                            End Try

                                        End Try
                                        Call Load_Excel()
                                        .Dispose()
                                    End With
                                    Call EndProgressBar()
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Call EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            End Try
                        End If
                        ' Runs the all-in-first block. Way_ShtName becomes All_In_Primary. It
                        ' builds no column list of its own beyond the three lists prepared at the
                        ' start.
                        If Chk_AllInPrimary.Checked = True Then
                            Try
                                If SecFld.Contains("$") Then
                                    SecFld = SecFld
                                Else
                                    SecFld = SecFld + "$"
                                End If
                                If ThdFld.Contains("$") Then
                                    ThdFld = ThdFld
                                Else
                                    ThdFld = ThdFld + "$"
                                End If
                                setabname = SecFld
                                ThdTable = ThdFld
                            Catch ex As Exception
                            End Try
                            Try
                                gReintFld = "All Records in Primary"
                                Way_ShtName = "All_In_Primary"
                                PrimaryVal = gReMinVal
                                gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                                Call EmptyAuditLogVariables()
                                ALgRechkFunc = GFName
                                ALgRetypofFunc = GFName

                                ALgReFirstFld = gReFirstFld
                                ALgReSecFld = gReSecFld
                                ALgReMinVal = gReMinVal
                                ALgReMaxVal = gReMaxVal
                                ALgReIncrVal = gReIncrVal
                                ALgRePeriodType = gRePeriodType
                                ALgReCondtoDisp = gReCondtoDisp
                                ALgReActualcond = gReActualcond
                                ALgReRngFrom = gReRngFrom
                                ALgReRngTo = gReRngTo
                                ALgReintFld = gReintFld
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "Relate- 3_WayMatching" 'Function name
                                    Call AddTo_TemplateLog(1)
                                Else
                                    Dim frm As New FrmNavigate
                                    WINCER_PF.processThread.Show("Loading Results..." & """All In Primary""")
                                    With frm
                                        If Not FrmResultsEarlyBinding() Then
                                            MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Call EndProgressBar()
                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                        End If
                                        Call EndProgressBar()
                                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                        Call ResultDataGridViewSettings()
                                        DataGridView2.DoubleBuffered(True)
                                        DataGridView2.DoubleBuffered(True)

                                        ' Uses the same bind and retry as the earlier blocks.
                                        ' FillWeight 1 is applied only to the columns already on
                                        ' DataGridView2 when the first bind failed.
                                        Try
                                            DataGridView2.DataSource = cDs.Tables(0).DefaultView

                                        Catch ex As Exception
                                            Try
                                                For Each column In DataGridView2.Columns
                                                    column.fillweight = 1
                                                Next
                                                DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                            Catch ex1 As Exception
                                                Console.WriteLine(ex.Message)
                                                Call EndProgressBar()
                                                Try
                                                    Me.Close()
                                                Catch
                                                End Try
                                                GC.Collect()
                                                MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Return
                                            End Try

                                        End Try
                                        Call Load_Excel()
                                        .Dispose()
                                    End With
                                    Call EndProgressBar()
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Call EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            End Try
                        End If
                        ' Runs the all-in-both block, the last of the existing-workbook run. It
                        ' clears and rebuilds StableFlds as bare bracketed first-sheet names and
                        ' sets Way_ShtName to All_Records.
                        If Chk_AllInBoth.Checked = True Then
                            StableFlds = Nothing
                            Try
                                If SecFld.Contains("$") Then
                                    SecFld = SecFld
                                Else
                                    SecFld = SecFld + "$"
                                End If
                                If ThdFld.Contains("$") Then
                                    ThdFld = ThdFld
                                Else
                                    ThdFld = ThdFld + "$"
                                End If
                                setabname = SecFld
                                ThdTable = ThdFld
                                ' For example, Amount and Date checked give [Amount],[Date] after
                                ' the trailing comma is removed.
                                For i = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1
                                    StableFlds = StableFlds & "[" & Lst_SF_3_PriFld.CheckedItems(i).ToString & "]" & ","
                                Next
                                StableFlds = StableFlds.TrimEnd(",")
                            Catch ex As Exception
                            End Try
                            Try
                                gReintFld = "All Records in Both Files"
                                Way_ShtName = "All_Records"
                                PrimaryVal = gReMinVal
                                gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                                Call EmptyAuditLogVariables()
                                ALgRechkFunc = GFName
                                ALgRetypofFunc = GFName
                                ALgReFirstFld = gReFirstFld
                                ALgReSecFld = gReSecFld
                                ALgReMinVal = gReMinVal
                                ALgReMaxVal = gReMaxVal
                                ALgReIncrVal = gReIncrVal
                                ALgRePeriodType = gRePeriodType
                                ALgReCondtoDisp = gReCondtoDisp
                                ALgReActualcond = gReActualcond
                                ALgReRngFrom = gReRngFrom
                                ALgReRngTo = gReRngTo
                                ALgReintFld = gReintFld
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "Relate- 3_WayMatching" 'Function name
                                    Call AddTo_TemplateLog(1)
                                Else
                                    Dim frm As New FrmNavigate
                                    WINCER_PF.processThread.Show("Loading Results..." & """All In Both Sheets""")
                                    With frm
                                        If Not FrmResultsEarlyBinding() Then
                                            MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Call EndProgressBar()
                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                        End If
                                        Call EndProgressBar()
                                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                        Call ResultDataGridViewSettings()
                                        DataGridView2.DoubleBuffered(True)
                                        DataGridView2.DoubleBuffered(True)

                                        ' Uses the same bind and retry. Load_Excel below writes
                                        ' this final option only when one of the two bind attempts
                                        ' succeeds.
                                        Try
                                            DataGridView2.DataSource = cDs.Tables(0).DefaultView

                                        Catch ex As Exception
                                            Try
                                                For Each column In DataGridView2.Columns
                                                    column.fillweight = 1
                                                Next
                                                DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                            Catch ex1 As Exception
                                                Console.WriteLine(ex.Message)
                                                Call EndProgressBar()
                                                Try
                                                    Me.Close()
                                                Catch
                                                End Try
                                                GC.Collect()
                                                MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Return
                                            End Try

                                        End Try
                                        Call Load_Excel()
                                        .Dispose()
                                    End With
                                    Call EndProgressBar()
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Call EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            End Try
                        End If
                    End If
                    ' In new-workbook mode, a workbook is added and saved before any option runs,
                    ' and then the same six ticked-option blocks follow in the same order. Both
                    ' radio Ifs are tested separately, so with neither button on, a multi-option
                    ' run produces no output.
                    If Rb_NewWorkbook.Checked = True Then 'New Workbook Selected

                        ' Joins folder and name into the save path. For example, C:\Out and Recon
                        ' give C:\Out\Recon.xlsx. xlOpenXMLWorkbook is the .xlsx format, which
                        ' matches the extension added here.
                        Dim path1 As String = Txt_Selectedpath.Text & "\"
                        Dim FileName As String = Txt_TempName.Text & ".xlsx"
                        ' Workbooks.Add makes the new workbook active, which is why SaveAs is
                        ' called on ActiveWorkbook next. With DisplayAlerts False, Excel does not
                        ' show its replace prompt when the file already exists.
                        Globals.ThisAddIn.Application.Workbooks.Add()

                        ' The SaveAs sits inside the middle Try but outside every option block. If
                        ' it throws, the Catch near the end closes the form and restores Excel
                        ' without running any option.
                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(path1 + FileName, Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False)

                        ' Runs the matched block of the new-workbook run. The field setup is the
                        ' same as in existing-workbook mode, with Way_ShtName set to
                        ' All_Matched_Records.
                        If (Chk_MatchBothTable.Checked = True) Then
                            Try
                                If SecFld.Contains("$") Then
                                    SecFld = SecFld
                                Else
                                    SecFld = SecFld + "$"
                                End If
                                If ThdFld.Contains("$") Then
                                    ThdFld = ThdFld
                                Else
                                    ThdFld = ThdFld + "$"
                                End If
                                setabname = "[" + SecFld + "] sf, [" + ThdFld + "] tf"
                            Catch ex As Exception
                            End Try
                            Try
                                gReintFld = "Records From Both the Files"
                                Way_ShtName = "All_Matched_Records"
                                PrimaryVal = gReMinVal
                                gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                                Call EmptyAuditLogVariables()
                                ALgRechkFunc = GFName
                                ALgRetypofFunc = GFName
                                ALgReFirstFld = gReFirstFld
                                ALgReSecFld = gReSecFld
                                ALgReMinVal = gReMinVal
                                ALgReMaxVal = gReMaxVal
                                ALgReIncrVal = gReIncrVal
                                ALgRePeriodType = gRePeriodType
                                ALgReCondtoDisp = gReCondtoDisp
                                ALgReActualcond = gReActualcond
                                ALgReRngFrom = gReRngFrom
                                ALgReRngTo = gReRngTo
                                ALgReintFld = gReintFld
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "Relate- 3_WayMatching" 'Function name
                                    Call AddTo_TemplateLog(1)
                                Else
                                    Dim frm As New FrmNavigate
                                    WINCER_PF.processThread.Show("Loading Results..." & """Fully Matched""")

                                    With frm
                                        If Not FrmResultsEarlyBinding() Then
                                            MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Call EndProgressBar()
                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                        End If
                                        Call EndProgressBar()
                                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                        Call ResultDataGridViewSettings()
                                        DataGridView2.DoubleBuffered(True)
                                        DataGridView2.DoubleBuffered(True)

                                        ' Uses the same bind and retry as in existing-workbook
                                        ' mode. Load_Excel below runs only if one attempt
                                        ' succeeded.
                                        Try
                                            DataGridView2.DataSource = cDs.Tables(0).DefaultView

                                        Catch ex As Exception
                                            Try
                                                For Each column In DataGridView2.Columns
                                                    column.fillweight = 1
                                                Next
                                                DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                            Catch ex1 As Exception
                                                Console.WriteLine(ex.Message)
                                                Call EndProgressBar()
                                                Try
                                                    Me.Close()
                                                Catch
                                                End Try
                                                GC.Collect()
                                                MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Return
                                            End Try

                                        End Try
                                        Call Load_Excel()
                                        .Dispose()
                                    End With
                                    Call EndProgressBar()
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Call EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            End Try
                        End If
                        ' Runs the only-first block for the new workbook. Way_ShtName becomes
                        ' Only_In_Primary, and setabname drops back to the bare second-sheet name.
                        If (Chk_OnlyInPrimary.Checked) Then
                            Try
                                If SecFld.Contains("$") Then
                                    SecFld = SecFld
                                Else
                                    SecFld = SecFld + "$"
                                End If
                                If ThdFld.Contains("$") Then
                                    ThdFld = ThdFld
                                Else
                                    ThdFld = ThdFld + "$"
                                End If
                                setabname = SecFld
                                ThdTable = ThdFld
                            Catch ex As Exception
                            End Try
                            Try

                                gReintFld = "All Primary Files"
                                Way_ShtName = "Only_In_Primary"
                                PrimaryVal = gReMinVal
                                gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                                Call EmptyAuditLogVariables()
                                ALgRechkFunc = GFName
                                ALgRetypofFunc = GFName
                                ALgReFirstFld = gReFirstFld
                                ALgReSecFld = gReSecFld
                                ALgReMinVal = gReMinVal
                                ALgReMaxVal = gReMaxVal
                                ALgReIncrVal = gReIncrVal
                                ALgRePeriodType = gRePeriodType
                                ALgReCondtoDisp = gReCondtoDisp
                                ALgReActualcond = gReActualcond
                                ALgReRngFrom = gReRngFrom
                                ALgReRngTo = gReRngTo
                                ALgReintFld = gReintFld
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "Relate- 3_WayMatching" 'Function name
                                    Call AddTo_TemplateLog(1)
                                Else
                                    Dim frm As New FrmNavigate
                                    WINCER_PF.processThread.Show("Loading Results..." & """Only In First Sheet""")
                                    With frm
                                        If Not FrmResultsEarlyBinding() Then
                                            MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Call EndProgressBar()
                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                        End If
                                        Call EndProgressBar()
                                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                        Call ResultDataGridViewSettings()
                                        DataGridView2.DoubleBuffered(True)
                                        DataGridView2.DoubleBuffered(True)

                                        ' Uses the same bind and retry. A second failure ends the
                                        ' handler before the remaining new-workbook options run.
                                        Try
                                            DataGridView2.DataSource = cDs.Tables(0).DefaultView

                                        Catch ex As Exception
                                            Try
                                                For Each column In DataGridView2.Columns
                                                    column.fillweight = 1
                                                Next
                                                DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                            Catch ex1 As Exception
                                                Console.WriteLine(ex.Message)
                                                Call EndProgressBar()
                                                Try
                                                    Me.Close()
                                                Catch
                                                End Try
                                                GC.Collect()
                                                MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Return
                                            End Try

                                        End Try
                                        Call Load_Excel()
                                        .Dispose()
                                    End With
                                    Call EndProgressBar()
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Call EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            End Try
                        End If
                        ' Runs the only-second block for the new workbook. Way_ShtName becomes
                        ' Only_In_Secondary and the loading text is Only In Second Sheet.
                        If (Chk_OnlyInSecondary.Checked) Then
                            Try
                                If SecFld.Contains("$") Then
                                    SecFld = SecFld
                                Else
                                    SecFld = SecFld + "$"
                                End If
                                If ThdFld.Contains("$") Then
                                    ThdFld = ThdFld
                                Else
                                    ThdFld = ThdFld + "$"
                                End If
                                setabname = SecFld
                                ThdTable = ThdFld
                            Catch ex As Exception
                            End Try
                            Try
                                gReintFld = "All Secondary Files"
                                Way_ShtName = "Only_In_Secondary"
                                PrimaryVal = gReMinVal
                                gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                                Call EmptyAuditLogVariables()
                                ALgRechkFunc = GFName
                                ALgRetypofFunc = GFName
                                ALgReFirstFld = gReFirstFld
                                ALgReSecFld = gReSecFld
                                ALgReMinVal = gReMinVal
                                ALgReMaxVal = gReMaxVal
                                ALgReIncrVal = gReIncrVal
                                ALgRePeriodType = gRePeriodType
                                ALgReCondtoDisp = gReCondtoDisp
                                ALgReActualcond = gReActualcond
                                ALgReRngFrom = gReRngFrom
                                ALgReRngTo = gReRngTo
                                ALgReintFld = gReintFld
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "Relate- 3_WayMatching" 'Function name
                                    Call AddTo_TemplateLog(1)
                                Else
                                    Dim frm As New FrmNavigate
                                    WINCER_PF.processThread.Show("Loading Results..." & """Only In Second Sheet""")
                                    With frm
                                        If Not FrmResultsEarlyBinding() Then
                                            MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Call EndProgressBar()
                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                        End If
                                        Call EndProgressBar()
                                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                        Call ResultDataGridViewSettings()
                                        DataGridView2.DoubleBuffered(True)
                                        DataGridView2.DoubleBuffered(True)

                                        ' Uses the same bind and retry. The console receives the
                                        ' first exception's text and the box shows the second.
                                        Try
                                            DataGridView2.DataSource = cDs.Tables(0).DefaultView

                                        Catch ex As Exception
                                            Try
                                                For Each column In DataGridView2.Columns
                                                    column.fillweight = 1
                                                Next
                                                DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                            Catch ex1 As Exception
                                                Console.WriteLine(ex.Message)
                                                Call EndProgressBar()
                                                Try
                                                    Me.Close()
                                                Catch
                                                End Try
                                                GC.Collect()
                                                MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Return
                                            End Try

                                        End Try
                                        Call Load_Excel()
                                        .Dispose()
                                    End With
                                    Call EndProgressBar()
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Call EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            End Try
                        End If
                        ' Runs the only-third block for the new workbook. ThdTableFlds is cleared
                        ' and rebuilt from the checked third-sheet columns, and Way_ShtName
                        ' becomes Only_In_Third.
                        If (Chk_OnlyInThird.Checked) Then
                            ThdTableFlds = Nothing
                            Try
                                If SecFld.Contains("$") Then
                                    SecFld = SecFld
                                Else
                                    SecFld = SecFld + "$"
                                End If
                                If ThdFld.Contains("$") Then
                                    ThdFld = ThdFld
                                Else
                                    ThdFld = ThdFld + "$"
                                End If
                                setabname = SecFld
                                ThdTable = ThdFld
                                ' Builds the same tf./t_ entries as in existing-workbook mode. For
                                ' example, Ref gives tf.[Ref] as [t_Ref].
                                For i = 0 To Lst_SF_3_ThdFld.CheckedItems.Count - 1
                                    ThdTableFlds = ThdTableFlds & "tf." & "[" & Lst_SF_3_ThdFld.CheckedItems(i).ToString & "]" + " as " & "[t_" + Lst_SF_3_ThdFld.CheckedItems(i).ToString + "]" & ","
                                Next
                                ThdTableFlds = ThdTableFlds.TrimEnd(",")
                            Catch ex As Exception
                            End Try
                            Try
                                gReintFld = "All Third Files"
                                Way_ShtName = "Only_In_Third"
                                PrimaryVal = gReMinVal
                                gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                                Call EmptyAuditLogVariables()
                                ALgRechkFunc = GFName
                                ALgRetypofFunc = GFName
                                ALgReFirstFld = gReFirstFld
                                ALgReSecFld = gReSecFld
                                ALgReMinVal = gReMinVal
                                ALgReMaxVal = gReMaxVal
                                ALgReIncrVal = gReIncrVal
                                ALgRePeriodType = gRePeriodType
                                ALgReCondtoDisp = gReCondtoDisp
                                ALgReActualcond = gReActualcond
                                ALgReRngFrom = gReRngFrom
                                ALgReRngTo = gReRngTo
                                ALgReintFld = gReintFld
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "Relate- 3_WayMatching" 'Function name
                                    Call AddTo_TemplateLog(1)
                                Else
                                    Dim frm As New FrmNavigate
                                    WINCER_PF.processThread.Show("Loading Results..." & """Only In Third Sheet""")

                                    With frm
                                        If Not FrmResultsEarlyBinding() Then
                                            MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Call EndProgressBar()
                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                        End If
                                        Call EndProgressBar()
                                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                        Call ResultDataGridViewSettings()
                                        DataGridView2.DoubleBuffered(True)
                                        DataGridView2.DoubleBuffered(True)

                                        ' Uses the same bind and retry. On a second failure,
                                        ' GC.Collect and the message run before the Return.
                                        Try
                                            DataGridView2.DataSource = cDs.Tables(0).DefaultView

                                        Catch ex As Exception
                                            Try
                                                For Each column In DataGridView2.Columns
                                                    column.fillweight = 1
                                                Next
                                                DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                            Catch ex1 As Exception
                                                Console.WriteLine(ex.Message)
                                                Call EndProgressBar()
                                                Try
                                                    Me.Close()
                                                Catch
                                                End Try
                                                GC.Collect()
                                                MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Return
                                            End Try

                                        End Try
                                        Call Load_Excel()
                                        .Dispose()
                                    End With
                                    Call EndProgressBar()
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Call EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            End Try
                        End If
                        ' Runs the all-in-first block for the new workbook. Way_ShtName becomes
                        ' All_In_Primary, with the audit label All Records in Primary.
                        If (Chk_AllInPrimary.Checked = True) Then
                            Try
                                If SecFld.Contains("$") Then
                                    SecFld = SecFld
                                Else
                                    SecFld = SecFld + "$"
                                End If
                                If ThdFld.Contains("$") Then
                                    ThdFld = ThdFld
                                Else
                                    ThdFld = ThdFld + "$"
                                End If
                                setabname = SecFld
                                ThdTable = ThdFld
                            Catch ex As Exception
                            End Try
                            Try
                                gReintFld = "All Records in Primary"
                                Way_ShtName = "All_In_Primary"
                                PrimaryVal = gReMinVal
                                gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                                Call EmptyAuditLogVariables()
                                ALgRechkFunc = GFName
                                ALgRetypofFunc = GFName
                                ALgReFirstFld = gReFirstFld
                                ALgReSecFld = gReSecFld
                                ALgReMinVal = gReMinVal
                                ALgReMaxVal = gReMaxVal
                                ALgReIncrVal = gReIncrVal
                                ALgRePeriodType = gRePeriodType
                                ALgReCondtoDisp = gReCondtoDisp
                                ALgReActualcond = gReActualcond
                                ALgReRngFrom = gReRngFrom
                                ALgReRngTo = gReRngTo
                                ALgReintFld = gReintFld
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "Relate- 3_WayMatching" 'Function name
                                    Call AddTo_TemplateLog(1)
                                Else
                                    Dim frm As New FrmNavigate
                                    WINCER_PF.processThread.Show("Loading Results..." & """All In Primary""")
                                    With frm
                                        If Not FrmResultsEarlyBinding() Then
                                            MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Call EndProgressBar()
                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                        End If
                                        Call EndProgressBar()
                                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                        Call ResultDataGridViewSettings()
                                        DataGridView2.DoubleBuffered(True)
                                        DataGridView2.DoubleBuffered(True)

                                        ' Uses the same bind and retry. If the first bind
                                        ' succeeds, the FillWeight loop is never run.
                                        Try
                                            DataGridView2.DataSource = cDs.Tables(0).DefaultView

                                        Catch ex As Exception
                                            Try
                                                For Each column In DataGridView2.Columns
                                                    column.fillweight = 1
                                                Next
                                                DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                            Catch ex1 As Exception
                                                Console.WriteLine(ex.Message)
                                                Call EndProgressBar()
                                                Try
                                                    Me.Close()
                                                Catch
                                                End Try
                                                GC.Collect()
                                                MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Return
                                            End Try

                                        End Try
                                        Call Load_Excel()
                                        .Dispose()
                                    End With
                                    Call EndProgressBar()
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Call EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            End Try
                        End If
                        ' Runs the all-in-both block, the last of the new-workbook run. StableFlds
                        ' is rebuilt as bare bracketed first-sheet names, and Way_ShtName becomes
                        ' All_Records.
                        If (Chk_AllInBoth.Checked = True) Then
                            StableFlds = Nothing
                            Try
                                If SecFld.Contains("$") Then
                                    SecFld = SecFld
                                Else
                                    SecFld = SecFld + "$"
                                End If
                                If ThdFld.Contains("$") Then
                                    ThdFld = ThdFld
                                Else
                                    ThdFld = ThdFld + "$"
                                End If
                                setabname = SecFld
                                ThdTable = ThdFld
                                ' Rebuilds StableFlds. For example, Amount and Date give
                                ' [Amount],[Date].
                                For i = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1
                                    StableFlds = StableFlds & "[" & Lst_SF_3_PriFld.CheckedItems(i).ToString & "]" & ","
                                Next
                                StableFlds = StableFlds.TrimEnd(",")
                            Catch ex As Exception
                            End Try
                            Try
                                gReintFld = "All Records in Both Files"
                                Way_ShtName = "All_Records"
                                PrimaryVal = gReMinVal
                                gReIncrVal = PrimaryVal + "," + gReMaxVal + "," + SecFldToDisplay
                                Call EmptyAuditLogVariables()
                                ALgRechkFunc = GFName
                                ALgRetypofFunc = GFName
                                ALgReFirstFld = gReFirstFld
                                ALgReSecFld = gReSecFld
                                ALgReMinVal = gReMinVal
                                ALgReMaxVal = gReMaxVal
                                ALgReIncrVal = gReIncrVal
                                ALgRePeriodType = gRePeriodType
                                ALgReCondtoDisp = gReCondtoDisp
                                ALgReActualcond = gReActualcond
                                ALgReRngFrom = gReRngFrom
                                ALgReRngTo = gReRngTo
                                ALgReintFld = gReintFld
                                If eCTemp = "Yes" Then
                                    gReReRunStatus = False
                                    temp_GFunName = "Relate- 3_WayMatching" 'Function name
                                    Call AddTo_TemplateLog(1)
                                Else
                                    Dim frm As New FrmNavigate
                                    WINCER_PF.processThread.Show("Loading Results..." & """All In Both Sheets""")
                                    With frm
                                        If Not FrmResultsEarlyBinding() Then
                                            MessageBox.Show("Error in Result Binding" + vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Call EndProgressBar()
                                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                                            Call EndProgressBar()
                                        End If
                                        Call EndProgressBar()
                                        Call AddToAuditLog(cDs.Tables(0).Rows.Count)
                                        Call ResultDataGridViewSettings()
                                        DataGridView2.DoubleBuffered(True)
                                        DataGridView2.DoubleBuffered(True)

                                        ' Uses the same bind and retry as the other blocks.
                                        ' Load_Excel for this final option follows only after a
                                        ' successful bind.
                                        Try
                                            DataGridView2.DataSource = cDs.Tables(0).DefaultView

                                        Catch ex As Exception
                                            Try
                                                For Each column In DataGridView2.Columns
                                                    column.fillweight = 1
                                                Next
                                                DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                            Catch ex1 As Exception
                                                Console.WriteLine(ex.Message)
                                                Call EndProgressBar()
                                                Try
                                                    Me.Close()
                                                Catch
                                                End Try
                                                GC.Collect()
                                                MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                Return
                                            End Try

                                        End Try
                                        Call Load_Excel()
                                        .Dispose()
                                    End With
                                    Call EndProgressBar()
                                    Me.Cursor = System.Windows.Forms.Cursors.Default
                                End If
                            Catch ex As Exception
                                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                                Call EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return
                            End Try
                        End If
                    End If
                End If
                ' This is the normal end once the chosen branch finishes. The cursor, progress
                ' indicator and Excel switches are restored here, as well as in the Finally below.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Call EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Catch ex As Exception
                ' Catches exceptions from the column-list building or from the new workbook's
                ' SaveAs, among others. The form is closed first and Excel restored, and no
                ' message box is shown on this path.
                Me.Close()
                Call EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            End Try
            ' Reached after both the normal end and the Catch above, and it sets the same two
            ' switches that the Finally sets again.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            ' Exceptions that escape the middle Try, including ones thrown from its Catch, only
            ' get the Excel switches restored here; no message is shown.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Finally
            ' Every Return inside this Try also passes through here.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try

    End Sub

End Class

' Runs the three-way matching set up on this form when OK is clicked. It first checks that at
' least one result option is ticked, and that a folder and a name are given for a new workbook. It
' then builds bracketed key names and aliased column lists from the list boxes into
' GlobalVariable1 and closes the form. Exactly one ticked option takes a branch that refills the
' shared audit fields and, outside template mode, checks cDs.Tables(0) for rows and opens a
' FrmNavigate dialog. Two or more ticked options run one block per option in a fixed order, each
' binding cDs.Tables(0) to DataGridView2 and calling Load_Excel, for the default workbook, a newly
' saved workbook, or both. Excel alerts and screen updating are off during the run and come back
' on at every exit, and Option Compare Text makes every = string test here ignore case.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_3WayMatching
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads this form's option check boxes, target radio buttons and field list boxes, writes the
    ''' derived column expressions and table names into GlobalVariable1 and into members that are
    ''' not local to this handler, then dispatches on how many options are ticked. The form is
    ''' closed part way through, and the code after that point still reads its controls and members.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        '<CAAT Form Auto generate code, Editing this section will lead to Error>
        'Equivalent set: 4
        'Keyword : RE
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        ' GFName is copied into the audit fields ALgRechkFunc and ALgRetypofFunc in each option
        ' block below, so this value names the function in every audit entry written by this
        ' click.
        GlobalVariable1.GFName = "3_WayMatching"

        ' Clear empties the old DataSet object itself, so anything else still holding that object
        ' sees no tables; the New that follows gives this run a separate, empty set.
        GlobalVariable1.cDs.Tables.Clear()
        ' Code further down reads Tables(0) of this new set; if no table has been added by then,
        ' that read throws and the nearest enclosing Catch handles it.
        GlobalVariable1.cDs = New System.Data.DataSet

        ' The outer Try restores alerts and screen updating if an exception escapes every
        ' inner handler, and its Finally on every Exit Sub.
        Try
            Try
                ' VB's And evaluates every operand, so all seven Checked values are read; the
                ' message is shown only when none of the seven options is ticked.
                If Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInSecondary.Checked = False And Chk_OnlyInThird.Checked = False And Chk_AllInPrimary.Checked = False And Chk_AllInBoth.Checked = False And Chk_UnmatchBothTable.Checked = False Then
                    MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    ' This early exit comes before the progress bar starts and before
                    ' EmptyGlobalVariables runs; only the dataset has already been replaced at
                    ' this point.
                    Exit Sub
                End If

                ' Only the new-workbook target needs a folder and a name; with the
                ' default-workbook target these two text boxes are not checked.
                If Rb_NewWrkbk.Checked = True Then
                    ' An empty folder stops the click even when a workbook name was typed; the
                    ' name is checked only once a folder is present. Both are joined later as
                    ' folder & "\" & name & ".xlsx".
                    If Txt_SelectPath.Text = "" Then
                        MessageBox.Show("Please select path to save this workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        If Txt_WorkBookName.Text = "" Then
                            MessageBox.Show("Please enter workbook name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
            ' The bar started here stays up while the field lists are built; option blocks may
            ' start it again, and the restore steps after the branch chain end it.
            GlobalVariable1.STartProgressBar()

            ' Set a second time once the input checks have passed, so both are in force for the
            ' branch work whatever the progress bar start does to them.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            ' Runs before the field loops, which append to gReMinVal and gReMaxVal rather than
            ' assigning them, so those lists start from whatever this call leaves in them.
            GlobalVariable1.EmptyGlobalVariables()

            ' SecFldToDisplay is cleared here because the third-field loop appends to it; & treats
            ' Nothing as an empty string, so the first item simply starts the list.
            GlobalVariable1.SecFldToDisplay = Nothing
            GlobalVariable1.gReActualcond = Nothing

            ' Exceptions from here to the end of the branch chain that no inner Catch handles go
            ' to the Catch at the end of this Try, which closes the form without showing a
            ' message.
            Try
                ' SelectedItem is joined as it is: a selected field InvoiceNo gives "[InvoiceNo]",
                ' and no selection gives "[]" because & treats Nothing as empty.
                GlobalVariable1.gReFirstFld = "[" & Lst_PriFld.SelectedItem & "]"
                ' The secondary key is bracketed the same way; both bracketed keys are later
                ' copied into ALgReFirstFld and ALgReSecFld by whichever option block runs.
                GlobalVariable1.gReSecFld = "[" & Lst_SecFld.SelectedItem & "]"
                ' Cleared here; each option block sets its own descriptive label, and with several
                ' options ticked each block overwrites the label of the one before.
                GlobalVariable1.gReintFld = Nothing

                ' Each checked primary field adds "pf.[name] as [Pri_name],". With A and B checked
                ' the loop yields "pf.[A] as [Pri_A],pf.[B] as [Pri_B],".
                For j As Integer = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1
                    GlobalVariable1.gReMinVal = GlobalVariable1.gReMinVal & "pf.[" & Lst_SF_3_PriFld.CheckedItems(j).ToString & "] as [Pri_" & Lst_SF_3_PriFld.CheckedItems(j).ToString & "],"
                Next
                ' TrimEnd removes every trailing comma, leaving "pf.[A] as [Pri_A],pf.[B] as
                ' [Pri_B]"; the one-character string "," is converted to the Char that TrimEnd
                ' takes.
                GlobalVariable1.gReMinVal = GlobalVariable1.gReMinVal.TrimEnd(",")

                ' Secondary fields use the sf alias and the Sec_ prefix: C checked gives "sf.[C]
                ' as [Sec_C]," before the trailing comma is trimmed.
                For k As Integer = 0 To Lst_SF_3_SecFld.CheckedItems.Count - 1
                    GlobalVariable1.gReMaxVal = GlobalVariable1.gReMaxVal & "sf.[" & Lst_SF_3_SecFld.CheckedItems(k).ToString & "] as [Sec_" & Lst_SF_3_SecFld.CheckedItems(k).ToString & "],"
                Next
                ' The trimmed list becomes the middle part of gReIncrVal in every option block.
                GlobalVariable1.gReMaxVal = GlobalVariable1.gReMaxVal.TrimEnd(",")

                ' Third-file fields use the tf alias and the t_ prefix, e.g. D gives "tf.[D] as
                ' [t_D],"; this list is kept in SecFldToDisplay and becomes the last part of
                ' gReIncrVal.
                For i As Integer = 0 To Lst_SF_3_ThdFld.CheckedItems.Count - 1
                    GlobalVariable1.SecFldToDisplay = GlobalVariable1.SecFldToDisplay & "tf.[" & Lst_SF_3_ThdFld.CheckedItems(i).ToString & "] as [t_" & Lst_SF_3_ThdFld.CheckedItems(i).ToString & "],"
                Next
                ' Trimmed like the other two lists, so the three can later be joined with single
                ' commas between them.
                GlobalVariable1.SecFldToDisplay = GlobalVariable1.SecFldToDisplay.TrimEnd(",")

                ' gReTblNo records which file number was current at the moment of the click.
                GlobalVariable1.gReTblNo = GlobalVariable1.gCurrentFileNo

                ' The Excel cursor and formula bar are reset before the form closes, ahead of any
                ' result work.
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True

                ' The form is closed before the option branches run, yet the code after this line
                ' keeps reading its check boxes, radio buttons, list boxes and DataGridView2, and
                ' members such as SecFld, ThdFld and Way_ShtName.
                Me.Close()

                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                ' GFName is set again to the value used at the top, so the audit fields receive
                ' "3_WayMatching" even if a call made since then changed it.
                GlobalVariable1.GFName = "3_WayMatching"
                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                'Return Statement
                If Chk_MatchBothTable.Checked = True And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInSecondary.Checked = False And Chk_OnlyInThird.Checked = False And Chk_AllInPrimary.Checked = False And Chk_UnmatchBothTable.Checked = False And Chk_AllInBoth.Checked = False Then
                    ' First of seven single-option branches: each requires exactly one option
                    ' ticked and the six others clear, and any mix of two or more falls to the
                    ' final Else. Here only Chk_MatchBothTable is ticked; StableFlds is cleared
                    ' because this option builds no such list.
                    GlobalVariable1.StableFlds = Nothing
                    Try

                        ' SecFld gets a "$" only when it has none anywhere: "Sales" becomes
                        ' "Sales$", while "Sales$" and "A$B" stay as they are. SecFld and ThdFld
                        ' are not local to this handler, so the change outlasts the click and a
                        ' second pass never adds another sign.
                        If SecFld.Contains("$") Then
                            SecFld = SecFld
                        Else
                            SecFld = SecFld + "$"
                        End If

                        ' ThdFld follows the same rule. If either name is Nothing, Contains throws
                        ' and the empty Catch leaves setabname with its earlier value.
                        If ThdFld.Contains("$") Then
                            ThdFld = ThdFld
                        Else
                            ThdFld = ThdFld + "$"
                        End If

                        ' Builds an aliased pair: SecFld "Sales$" and ThdFld "Stock$" give
                        ' "[Sales$] sf, [Stock$] tf". The sf and tf aliases are the same ones used
                        ' as prefixes in gReMaxVal and SecFldToDisplay.
                        GlobalVariable1.setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf" '["$Sec] sf, [$Thd] tf

                    Catch ex As Exception
                    End Try
                    ' From here on, any exception, including a Tables(0) read on a dataset with no
                    ' table, goes to this block's Catch, which resets the UI and ends the click.
                    Try
                        ' The label recorded for a match-both run; it reaches the audit fields
                        ' through ALgReintFld below.
                        GlobalVariable1.gReintFld = "Records From Both the Files"

                        '<CAAT Form Auto generate code, Editing this section will lead to Error>
                        PrimaryVal = GlobalVariable1.gReMinVal

                        ' Joins the three lists with commas: "pf.[A] as [Pri_A]", "sf.[C] as
                        ' [Sec_C]" and "tf.[D] as [t_D]" give "pf.[A] as [Pri_A],sf.[C] as
                        ' [Sec_C],tf.[D] as [t_D]".
                        GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                        ' Runs before the thirteen copies below, so any audit field not among them
                        ' keeps whatever this call leaves.
                        GlobalVariable1.EmptyAuditLogVariables()

                        ' Both function fields take GFName, which holds "3_WayMatching" at this
                        ' point.
                        GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                        GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                        ' The next eleven lines copy each working gRe value into its ALgRe
                        ' counterpart, capturing the state this branch has just built.
                        GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                        GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                        GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                        GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                        GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                        ' gRePeriodType, gReCondtoDisp, gReRngFrom and gReRngTo are never set in
                        ' this handler, so they are copied as EmptyGlobalVariables or earlier code
                        ' left them; gReActualcond was set to Nothing above.
                        GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                        GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                        GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                        GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                        GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                        GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                        ' Option Compare Text makes this comparison ignore case, so "yes" or "YES"
                        ' also selects template mode. That mode only calls AddTo_TemplateLog: no
                        ' row check, no audit log entry and no result window.
                        If GlobalVariable1.eCTemp = "Yes" Then
                            GlobalVariable1.gReReRunStatus = False
                            GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                            ' Every option block uses this same function name and the argument 1,
                            ' so the template call itself does not vary with the option.
                            GlobalVariable1.AddTo_TemplateLog(1)
                        Else
                            ' The result window is created before the binding check; whether it is
                            ' shown depends on the two checks below.
                            Dim FrmNav As New FrmNavigate
                            ' Show the Progress bar
                            GlobalVariable1.STartProgressBar()

                            ' F_Nav is only a second variable for the FrmNav object; showing or
                            ' disposing through either one acts on the same form.
                            Dim F_Nav As FrmNavigate
                            '----------------------------------Result View----------------------------------------------------------------
                            F_Nav = FrmNav
                            ' FrmResultsEarlyBinding is read once, as a Boolean. When it is
                            ' False, the click shows PRISAREX_Err_Msg, restores alerts and
                            ' screen updating, and ends without an audit entry.
                            If GlobalVariable1.FrmResultsEarlyBinding Then
                                ' Reading Tables(0) throws if cDs still has no table, which sends
                                ' control to this block's Catch. An empty table ends the click
                                ' with the No Records message, no audit entry and no window.
                                If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                    ' If No record found interface  passed to form function and is not hidden
                                    GlobalVariable1.EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GlobalVariable1.EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If
                            ' Hide the Progress bar. Interface passed to control the progress bar
                            GlobalVariable1.EndProgressBar()
                            ' The empty case has already left before this call, so an entry
                            ' written from this path carries a row count above zero.
                            GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)

                            ' DoubleBuffered comes from the imported ExtensionMethods module and
                            ' is applied to the result form's grid before that form is shown.
                            FrmNav.DataGridView1.DoubleBuffered(True)

                            ' ShowDialog blocks this handler until the user closes the result
                            ' window; only then is the window disposed and the cursor reset.
                            F_Nav.ShowDialog()
                            F_Nav.Dispose()
                            F_Nav = Nothing
                            Me.Cursor = Cursors.Default

                        End If
                        '<CAAT Form Auto generate code, Editing this section will lead to Error>

                    Catch ex As Exception
                        ' Reached for any failure in this block. The Excel cursor, progress bar
                        ' and this form are reset first, and alerts and screen updating come back
                        ' on before the messages appear.
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        GlobalVariable1.EndProgressBar()
                        Me.Close()

                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        ' Two message boxes appear in a row: first the exception text, then
                        ' PRISAREX_Err_Msg.
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)


                        ' Leaves at once, so the common restore steps after the branch chain are
                        ' skipped; this Catch has already done their work.
                        Exit Sub
                    End Try
                    '---Return Statement--------------------------------------------------------------------------------------------------
                ElseIf Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInSecondary.Checked = False And Chk_OnlyInThird.Checked = False And Chk_AllInPrimary.Checked = False And Chk_UnmatchBothTable.Checked = True And Chk_AllInBoth.Checked = False Then
                    ' Second single-option branch: only Chk_UnmatchBothTable is ticked. StableFlds
                    ' is cleared because the loop below appends to it and would otherwise extend a
                    ' list left from an earlier run.
                    GlobalVariable1.StableFlds = Nothing
                    Try

                        ' Same "$" rule as in the match-both branch: "Sales" becomes "Sales$", and
                        ' a name that already holds "$" is kept unchanged.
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

                        ' For this option setabname holds just the secondary name, e.g. "Sales$",
                        ' and the third name goes into ThdTable; no aliased "[...] sf, [...] tf"
                        ' pair is built.
                        GlobalVariable1.setabname = SecFld
                        GlobalVariable1.ThdTable = ThdFld
                        ' Each checked primary field becomes "tf.[name] as [t_name],", with the tf
                        ' alias and t_ prefix although the names come from Lst_SF_3_PriFld. A and
                        ' B give "tf.[A] as [t_A],tf.[B] as [t_B]" after trimming.
                        For k As Integer = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1
                            GlobalVariable1.StableFlds = GlobalVariable1.StableFlds & "tf.[" & Lst_SF_3_PriFld.CheckedItems(k).ToString & "] as [t_" & Lst_SF_3_PriFld.CheckedItems(k).ToString & "],"
                        Next
                        ' With no primary field checked, StableFlds is still Nothing, TrimEnd
                        ' throws, and the empty Catch leaves it Nothing.
                        GlobalVariable1.StableFlds = GlobalVariable1.StableFlds.TrimEnd(",")


                    Catch ex As Exception
                    End Try
                    ' Apart from the label, the steps below match the match-both branch: join the
                    ' column lists, refill the audit fields, then either the template log or the
                    ' result window.
                    Try
                        ' Recorded as ALgReintFld for an unmatched run.
                        GlobalVariable1.gReintFld = "Unmatched Records from both Tables"

                        '<CAAT Form Auto generate code, Editing this section will lead to Error>
                        PrimaryVal = GlobalVariable1.gReMinVal

                        ' StableFlds is not part of this join; gReIncrVal is built from the same
                        ' three lists as in every option.
                        GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                        ' Cleared before the refill so this entry is built from this branch's
                        ' values.
                        GlobalVariable1.EmptyAuditLogVariables()

                        ' Same thirteen audit copies as in the other option blocks; gReintFld is
                        ' the only copied value that differs between options.
                        GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                        GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                        GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                        GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                        GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                        GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                        GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                        GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                        GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                        GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                        GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                        GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                        GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                        ' Compared without case, like every = string test in this file; template
                        ' mode skips the result window and the audit log call.
                        If GlobalVariable1.eCTemp = "Yes" Then
                            GlobalVariable1.gReReRunStatus = False
                            GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                            GlobalVariable1.AddTo_TemplateLog(1)
                        Else
                            ' The window object exists from here on whether or not it is shown.
                            Dim FrmNav As New FrmNavigate
                            '----------------------------------Result View----------------------------------------------------------------
                            ' Show the Progress bar
                            GlobalVariable1.STartProgressBar()

                            ' F_Nav and FrmNav refer to one form; disposing through F_Nav releases
                            ' the object created just above.
                            Dim F_Nav As FrmNavigate
                            F_Nav = FrmNav

                            ' One read of FrmResultsEarlyBinding decides between the row check and
                            ' the binding error message that ends the click.
                            If GlobalVariable1.FrmResultsEarlyBinding Then
                                ' A zero-row unmatched result ends the click after the No Records
                                ' message, before any audit entry is written.
                                If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                    ' If No record found interface  passed to form function and is not hidden
                                    GlobalVariable1.EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Else
                                ' PRISAREX_Err_Msg is shown on a second line under the fixed text.
                                MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GlobalVariable1.EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If
                            ' Hide the Progress bar. Interface passed to control the progress bar
                            GlobalVariable1.EndProgressBar()
                            ' Written only after a non-empty result; the count passed is the row
                            ' count of Tables(0).
                            GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                            FrmNav.DataGridView1.DoubleBuffered(True)
                            ' The window is modal, so disposal and the cursor reset wait until the
                            ' user closes it.
                            F_Nav.ShowDialog()
                            F_Nav.Dispose()
                            F_Nav = Nothing
                            '<CAAT Form Auto generate code, Editing this section will lead to Error>
                            Me.Cursor = Cursors.Default

                        End If


                    Catch ex As Exception
                        ' Any failure in this block lands here; the UI is reset before the
                        ' exception text and PRISAREX_Err_Msg are shown one after the other.
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        GlobalVariable1.EndProgressBar()
                        Me.Close()

                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Leaving here skips the common restore steps, which this Catch has
                        ' already carried out.
                        Exit Sub
                    End Try
                ElseIf Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = True And Chk_OnlyInSecondary.Checked = False And Chk_OnlyInThird.Checked = False And Chk_AllInPrimary.Checked = False And Chk_UnmatchBothTable.Checked = False And Chk_AllInBoth.Checked = False Then
                    ' Only Chk_OnlyInPrimary is ticked. StableFlds is set to Nothing and this
                    ' option builds no list, so nothing from an earlier run remains in it.
                    GlobalVariable1.StableFlds = Nothing
                    Try

                        ' A name such as "Vendors" becomes "Vendors$"; one that already contains
                        ' "$" anywhere is left alone, so the rule never adds a second sign.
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

                        ' Bare names again: setabname gets the secondary name and ThdTable the
                        ' third, e.g. "Vendors$" and "Ledger$".
                        GlobalVariable1.setabname = SecFld
                        GlobalVariable1.ThdTable = ThdFld
                    Catch ex As Exception
                    End Try
                    ' Errors from here on are handled by this block's own Catch and end the click.
                    Try
                        ' Label for this option, passed on through ALgReintFld.
                        GlobalVariable1.gReintFld = "All Primary Files"

                        '<CAAT Form Auto generate code, Editing this section will lead to Error>
                        PrimaryVal = GlobalVariable1.gReMinVal

                        ' Every option joins the same three lists; a field Amt checked in all
                        ' three gives "pf.[Amt] as [Pri_Amt],sf.[Amt] as [Sec_Amt],tf.[Amt] as
                        ' [t_Amt]", so same-named fields get distinct aliases.
                        GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                        ' The audit refill starts with this call, followed by the same thirteen
                        ' copies as in every option block.
                        GlobalVariable1.EmptyAuditLogVariables()

                        GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                        GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                        GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                        GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                        GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                        GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                        GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                        GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                        GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                        GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                        GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                        GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                        GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                        ' Template mode only records the run through AddTo_TemplateLog and then
                        ' falls through to the common restore steps after the branch chain.
                        If GlobalVariable1.eCTemp = "Yes" Then
                            GlobalVariable1.gReReRunStatus = False
                            GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                            GlobalVariable1.AddTo_TemplateLog(1)
                        Else
                            ' Created up front; the checks below decide whether the window is ever
                            ' shown.
                            Dim FrmNav As New FrmNavigate
                            '----------------------------------Result View----------------------------------------------------------------
                            ' Show the Progress bar
                            GlobalVariable1.STartProgressBar()

                            ' A second reference to FrmNav, not a new form.
                            Dim F_Nav As FrmNavigate
                            F_Nav = FrmNav

                            ' False means result binding failed; the click then ends with
                            ' PRISAREX_Err_Msg shown below the fixed error text.
                            If GlobalVariable1.FrmResultsEarlyBinding Then
                                ' Zero rows in Tables(0) ends the click here without an audit
                                ' entry.
                                If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                    ' If No record found interface  passed to form function and is not hidden
                                    GlobalVariable1.EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GlobalVariable1.EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If
                            ' Hide the Progress bar. Interface passed to control the progress bar
                            GlobalVariable1.EndProgressBar()
                            ' Logged with a row count above zero, since the empty case has already
                            ' left.
                            GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)

                            FrmNav.DataGridView1.DoubleBuffered(True)

                            ' Shown modally; the handler continues with disposal and the cursor
                            ' reset only after the window closes.
                            F_Nav.ShowDialog()
                            F_Nav.Dispose()
                            F_Nav = Nothing
                            '<CAAT Form Auto generate code, Editing this section will lead to Error>
                            Me.Cursor = Cursors.Default

                        End If


                    Catch ex As Exception
                        ' Any exception in this block ends the click here after the UI has been
                        ' reset and both messages shown.
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        GlobalVariable1.EndProgressBar()
                        Me.Close()

                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The common restore steps are skipped; this Catch has already done them.
                        Exit Sub
                    End Try
                ElseIf Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInSecondary.Checked = True And Chk_OnlyInThird.Checked = False And Chk_AllInPrimary.Checked = False And Chk_UnmatchBothTable.Checked = False And Chk_AllInBoth.Checked = False Then
                    ' Only Chk_OnlyInSecondary is ticked. StableFlds is cleared and left empty,
                    ' unlike the unmatch and all-in-both branches, which rebuild it.
                    GlobalVariable1.StableFlds = Nothing
                    Try

                        ' The "$" rule is applied again; if an earlier click already added the
                        ' sign, these names keep it and nothing changes.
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

                        ' setabname and ThdTable are set from the two adjusted names, e.g.
                        ' "Sales$" and "Stock$".
                        GlobalVariable1.setabname = SecFld
                        GlobalVariable1.ThdTable = ThdFld
                    Catch ex As Exception
                    End Try
                    ' This Try's Catch handles everything from the label to the result window.
                    Try
                        ' Label for this option, copied into ALgReintFld with the other audit
                        ' fields.
                        GlobalVariable1.gReintFld = "All Secondary Files"

                        '<CAAT Form Auto generate code, Editing this section will lead to Error>
                        PrimaryVal = GlobalVariable1.gReMinVal

                        ' Two fields per list, e.g. X and Y checked in each, give six aliased
                        ' columns in this text: Pri_X, Pri_Y, Sec_X, Sec_Y, t_X and t_Y.
                        GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                        ' Emptied first, then refilled with this option's values.
                        GlobalVariable1.EmptyAuditLogVariables()

                        ' The two function fields both record GFName; the eleven lines after them
                        ' copy the working gRe values.
                        GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                        GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                        GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                        GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                        GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                        GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                        GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                        GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                        GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                        GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                        GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                        GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                        GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                        ' Case is ignored in this test; template mode records the run without
                        ' opening the result window.
                        If GlobalVariable1.eCTemp = "Yes" Then
                            GlobalVariable1.gReReRunStatus = False
                            GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                            GlobalVariable1.AddTo_TemplateLog(1)
                        Else
                            ' The result window is created before it is known whether it will be
                            ' shown.
                            Dim FrmNav As New FrmNavigate
                            '----------------------------------Result View----------------------------------------------------------------
                            ' Show the Progress bar
                            GlobalVariable1.STartProgressBar()

                            ' Declared separately but assigned the same form object on the next
                            ' line.
                            Dim F_Nav As FrmNavigate
                            F_Nav = FrmNav

                            ' A False result from FrmResultsEarlyBinding ends this branch with the
                            ' binding error message.
                            If GlobalVariable1.FrmResultsEarlyBinding Then
                                ' An empty Tables(0) ends the click with the No Records message
                                ' and no audit entry.
                                If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                    ' If No record found interface  passed to form function and is not hidden
                                    GlobalVariable1.EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GlobalVariable1.EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If
                            ' Hide the Progress bar. Interface passed to control the progress bar
                            GlobalVariable1.EndProgressBar()
                            ' Audit entry with the row count, which is above zero on this path.
                            GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)

                            FrmNav.DataGridView1.DoubleBuffered(True)

                            ' Waits for the user to close the window before disposing it.
                            F_Nav.ShowDialog()
                            F_Nav.Dispose()
                            F_Nav = Nothing
                            '<CAAT Form Auto generate code, Editing this section will lead to Error>
                            Me.Cursor = Cursors.Default

                        End If


                    Catch ex As Exception
                        ' Failure handling for this block: reset the cursor, progress bar, form
                        ' and Excel settings, then show both messages.
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        GlobalVariable1.EndProgressBar()
                        Me.Close()

                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Ends the click; the common restore steps are not needed after this
                        ' Catch.
                        Exit Sub
                    End Try
                ElseIf Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInSecondary.Checked = False And Chk_OnlyInThird.Checked = True And Chk_AllInPrimary.Checked = False And Chk_UnmatchBothTable.Checked = False And Chk_AllInBoth.Checked = False Then
                    ' Only Chk_OnlyInThird is ticked; StableFlds is cleared and this branch builds
                    ' no field list of its own.
                    GlobalVariable1.StableFlds = Nothing
                    Try

                        ' Same sign rule: a name containing "$" is kept, any other gets one "$" at
                        ' the end.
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

                        ' The third name goes into ThdTable and the secondary into setabname, as
                        ' in the other non-match branches.
                        GlobalVariable1.setabname = SecFld
                        GlobalVariable1.ThdTable = ThdFld
                    Catch ex As Exception
                    End Try
                    ' From here the branch follows the common pattern: label, column join, audit
                    ' refill, then template log or result window.
                    Try
                        ' Recorded through ALgReintFld as the label for this option.
                        GlobalVariable1.gReintFld = "All Third Files"

                        '<CAAT Form Auto generate code, Editing this section will lead to Error>
                        PrimaryVal = GlobalVariable1.gReMinVal

                        ' Each option block recomputes gReIncrVal from gReMinVal, gReMaxVal and
                        ' SecFldToDisplay, none of which this handler assigns after the field
                        ' loops.
                        GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                        ' Called before the copies so the entry is built from this branch's
                        ' values.
                        GlobalVariable1.EmptyAuditLogVariables()

                        GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                        GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                        GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                        GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                        GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                        GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                        GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                        GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                        GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                        GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                        GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                        GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                        GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                        ' Case-insensitive test; in template mode nothing is shown and no audit
                        ' log call is made.
                        If GlobalVariable1.eCTemp = "Yes" Then
                            GlobalVariable1.gReReRunStatus = False
                            GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                            GlobalVariable1.AddTo_TemplateLog(1)
                        Else
                            ' Created before the checks; only a successful, non-empty result shows
                            ' it.
                            Dim FrmNav As New FrmNavigate
                            '----------------------------------Result View----------------------------------------------------------------
                            ' Show the Progress bar
                            GlobalVariable1.STartProgressBar()

                            Dim F_Nav As FrmNavigate
                            F_Nav = FrmNav

                            ' Read once; False ends the click with the binding error text.
                            If GlobalVariable1.FrmResultsEarlyBinding Then
                                ' Zero rows ends the click before the audit call.
                                If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                    ' If No record found interface  passed to form function and is not hidden
                                    GlobalVariable1.EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GlobalVariable1.EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If
                            ' Hide the Progress bar. Interface passed to control the progress bar
                            GlobalVariable1.EndProgressBar()
                            ' The count logged here is Tables(0).Rows.Count, above zero on this
                            ' path.
                            GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                            FrmNav.DataGridView1.DoubleBuffered(True)
                            ' Modal window; disposal follows when the user closes it.
                            F_Nav.ShowDialog()
                            F_Nav.Dispose()
                            F_Nav = Nothing
                            '<CAAT Form Auto generate code, Editing this section will lead to Error>
                            Me.Cursor = Cursors.Default

                        End If


                    Catch ex As Exception
                        ' Same failure handling as the other single-option branches: UI reset,
                        ' then both messages.
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        GlobalVariable1.EndProgressBar()
                        Me.Close()

                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The click ends here after this Catch has restored everything itself.
                        Exit Sub
                    End Try
                ElseIf Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInSecondary.Checked = False And Chk_OnlyInThird.Checked = False And Chk_AllInPrimary.Checked = True And Chk_UnmatchBothTable.Checked = False And Chk_AllInBoth.Checked = False Then
                    ' Only Chk_AllInPrimary is ticked; StableFlds is cleared and not rebuilt.
                    GlobalVariable1.StableFlds = Nothing
                    Try

                        ' Adds "$" to a name lacking it, e.g. "Ledger" to "Ledger$"; names already
                        ' containing "$" stay unchanged.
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

                        ' Bare secondary and third names, stored in setabname and ThdTable.
                        GlobalVariable1.setabname = SecFld
                        GlobalVariable1.ThdTable = ThdFld
                    Catch ex As Exception
                    End Try
                    ' All steps from the label to the result window are covered by this block's
                    ' Catch.
                    Try
                        ' Label copied into ALgReintFld for this option.
                        GlobalVariable1.gReintFld = "All Records in Primary"

                        '<CAAT Form Auto generate code, Editing this section will lead to Error>
                        PrimaryVal = GlobalVariable1.gReMinVal

                        ' Three comma-joined lists, as in every option block.
                        GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                        ' Audit fields are cleared before this block's values are copied in.
                        GlobalVariable1.EmptyAuditLogVariables()

                        GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                        GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                        GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                        GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                        GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                        GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                        GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                        GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                        GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                        GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                        GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                        GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                        GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                        ' Template mode records the run and shows nothing; case is ignored in the
                        ' comparison.
                        If GlobalVariable1.eCTemp = "Yes" Then
                            GlobalVariable1.gReReRunStatus = False
                            GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                            GlobalVariable1.AddTo_TemplateLog(1)
                        Else
                            ' Result window object, shown only after both checks below pass.
                            Dim FrmNav As New FrmNavigate
                            '----------------------------------Result View----------------------------------------------------------------
                            ' Show the Progress bar
                            GlobalVariable1.STartProgressBar()

                            Dim F_Nav As FrmNavigate
                            F_Nav = FrmNav

                            ' A False result here ends the click with the binding error message.
                            If GlobalVariable1.FrmResultsEarlyBinding Then
                                ' An empty result ends the click before any audit entry.
                                If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                    ' If No record found interface  passed to form function and is not hidden
                                    GlobalVariable1.EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GlobalVariable1.EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If
                            ' Hide the Progress bar. Interface passed to control the progress bar
                            GlobalVariable1.EndProgressBar()
                            ' A row count above zero is logged.
                            GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                            FrmNav.DataGridView1.DoubleBuffered(True)
                            ' The handler waits here until the window is closed.
                            F_Nav.ShowDialog()
                            F_Nav.Dispose()
                            F_Nav = Nothing
                            '<CAAT Form Auto generate code, Editing this section will lead to Error>
                            Me.Cursor = Cursors.Default

                        End If


                    Catch ex As Exception
                        ' Failure handling: reset the UI, then show the exception text and
                        ' PRISAREX_Err_Msg.
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        GlobalVariable1.EndProgressBar()
                        Me.Close()

                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' Ends the click; the remaining restore steps were done in this Catch.
                        Exit Sub
                    End Try
                ElseIf Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInThird.Checked = False And Chk_OnlyInSecondary.Checked = False And Chk_AllInPrimary.Checked = False And Chk_UnmatchBothTable.Checked = False And Chk_AllInBoth.Checked = True Then
                    ' Last single-option branch: only Chk_AllInBoth is ticked. Its condition lists
                    ' the check boxes in a different order than the branches above, which does not
                    ' change its meaning because And evaluates every operand.
                    GlobalVariable1.StableFlds = Nothing
                    Try

                        ' Same sign rule as every branch: "$" added only when absent.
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

                        ' setabname and ThdTable take the bare adjusted names.
                        GlobalVariable1.setabname = SecFld
                        GlobalVariable1.ThdTable = ThdFld
                        ' For this option the primary fields are only bracketed, with no alias: A
                        ' and B give "[A],[B]" after trimming, unlike the "tf.[A] as [t_A]" form
                        ' built for unmatched records.
                        For k As Integer = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1
                            GlobalVariable1.StableFlds = GlobalVariable1.StableFlds & "[" & Lst_SF_3_PriFld.CheckedItems(k).ToString & "],"
                        Next
                        ' With no primary field checked, TrimEnd is called on Nothing, throws, and
                        ' the empty Catch leaves StableFlds as Nothing.
                        GlobalVariable1.StableFlds = GlobalVariable1.StableFlds.TrimEnd(",")


                    Catch ex As Exception
                    End Try
                    ' Label, join, audit refill and result display follow, all handled by this
                    ' Try's Catch.
                    Try
                        ' Label recorded through ALgReintFld for an all-in-both run.
                        GlobalVariable1.gReintFld = "All Records in Both Files"

                        '<CAAT Form Auto generate code, Editing this section will lead to Error>
                        PrimaryVal = GlobalVariable1.gReMinVal

                        ' gReIncrVal is the same three-part join; the bracketed StableFlds list
                        ' stays separate from it.
                        GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                        GlobalVariable1.EmptyAuditLogVariables()

                        GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                        GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                        GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                        GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                        GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                        GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                        GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                        GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                        GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                        GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                        GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                        GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                        GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                        ' Template mode check, case-insensitive as everywhere in this file.
                        If GlobalVariable1.eCTemp = "Yes" Then
                            GlobalVariable1.gReReRunStatus = False
                            GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                            GlobalVariable1.AddTo_TemplateLog(1)
                        Else
                            Dim FrmNav As New FrmNavigate
                            '----------------------------------Result View----------------------------------------------------------------
                            ' Show the Progress bar
                            GlobalVariable1.STartProgressBar()

                            Dim F_Nav As FrmNavigate
                            F_Nav = FrmNav

                            ' False ends the click with the binding error text.
                            If GlobalVariable1.FrmResultsEarlyBinding Then
                                ' Zero rows ends the click before the audit call.
                                If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                    ' If No record found interface  passed to form function and is not hidden
                                    GlobalVariable1.EndProgressBar()
                                    MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            Else
                                MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                GlobalVariable1.EndProgressBar()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Exit Sub
                            End If
                            ' Hide the Progress bar. Interface passed to control the progress bar
                            GlobalVariable1.EndProgressBar()
                            ' The logged row count is above zero on this path.
                            GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                            FrmNav.DataGridView1.DoubleBuffered(True)
                            ' Modal; disposal waits for the user to close the window.
                            F_Nav.ShowDialog()
                            F_Nav.Dispose()
                            F_Nav = Nothing
                            '<CAAT Form Auto generate code, Editing this section will lead to Error>
                            Me.Cursor = Cursors.Default

                        End If


                    Catch ex As Exception
                        ' Failure handling for the all-in-both branch, the same as in the other
                        ' single-option branches.
                        Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                        GlobalVariable1.EndProgressBar()
                        Me.Close()

                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        ' The click ends here; later restore steps are not reached.
                        Exit Sub
                    End Try

                    '---Return Statement--------------------------------------------------------------------------------------------------
                Else
                    ' Reached only with two or more options ticked. For the default-workbook
                    ' target, each ticked option runs its own block below in a fixed order, from
                    ' matched records to all records, and each block binds the grid and calls
                    ' Load_Excel.
                    If Rb_DefaultWrkbk.Checked = True Then
                        ' Matched records come first. Unlike the single-option branch, StableFlds
                        ' is not cleared here, so it keeps whatever value it already had.
                        If Chk_MatchBothTable.Checked = True Then
                            Try

                                ' Later blocks in this click find the "$" already added here and
                                ' leave the names unchanged.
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

                                ' The aliased pair, e.g. "[Sales$] sf, [Stock$] tf"; every later
                                ' block overwrites setabname with the bare secondary name.
                                GlobalVariable1.setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf" ' sf

                            Catch ex As Exception
                            End Try
                            ' A failure here ends the whole click in the Catch below, so options
                            ' later in the order do not run.
                            Try
                                GlobalVariable1.gReintFld = "Records From Both the Files"
                                ' Way_ShtName is not local to this handler and is set before
                                ' Load_Excel runs; each later block replaces it with its own sheet
                                ' name.
                                Way_ShtName = "All_Matched_Records"

                                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                                PrimaryVal = GlobalVariable1.gReMinVal

                                ' Rebuilt in each block from gReMinVal, gReMaxVal and
                                ' SecFldToDisplay; this handler does not assign any of them after
                                ' the field loops.
                                GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                                ' Each ticked option clears and refills the audit fields and,
                                ' outside template mode, calls AddToAuditLog once, so three ticked
                                ' options give three calls.
                                GlobalVariable1.EmptyAuditLogVariables()

                                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                                ' In template mode each ticked option makes its own
                                ' AddTo_TemplateLog call and nothing is bound or loaded.
                                If GlobalVariable1.eCTemp = "Yes" Then
                                    GlobalVariable1.gReReRunStatus = False
                                    GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                                    GlobalVariable1.AddTo_TemplateLog(1)
                                Else
                                    ' This window is created and disposed in the block but never
                                    ' shown; the results go to DataGridView2 on this form instead.
                                    Dim FrmNav As New FrmNavigate
                                    '----------------------------------Result View----------------------------------------------------------------
                                    ' Show the Progress bar
                                    GlobalVariable1.STartProgressBar()

                                    Dim F_Nav As FrmNavigate
                                    F_Nav = FrmNav

                                    ' Unlike the single-option branches, neither outcome of this
                                    ' check ends the click: both fall through to the audit call
                                    ' and the grid binding.
                                    If GlobalVariable1.FrmResultsEarlyBinding Then
                                        ' An empty table only stops the progress bar; the block
                                        ' still logs a row count of zero and calls Load_Excel.
                                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                            ' If No record found interface  passed to form function and is not hidden
                                            GlobalVariable1.EndProgressBar()
                                        End If
                                    Else
                                        ' The binding error is shown and the block carries on; if
                                        ' cDs has no table, the Tables(0) read in the audit call
                                        ' throws and this block's Catch ends the click.
                                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GlobalVariable1.EndProgressBar()
                                    End If
                                    ' Hide the Progress bar. Interface passed to control the progress bar
                                    GlobalVariable1.EndProgressBar()
                                    ' The audit entry is written before the grid is bound, so it
                                    ' is recorded even if binding fails below.
                                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                    ' ResultDataGridViewSettings is applied to the grid before its
                                    ' DataSource is set.
                                    ResultDataGridViewSettings()
                                    DataGridView2.DoubleBuffered(True)
                                    DataGridView2.DoubleBuffered(True)
                                    ' The grid is bound to the DefaultView of Tables(0).
                                    Try
                                        DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        ' Retry: every column the grid already has gets FillWeight
                                        ' 1 and the bind is tried again. DataGridView refuses a
                                        ' FillWeight total above 65535; at the default 100 per
                                        ' column, 656 columns already give 65600, while 656
                                        ' columns at 1 give only 656.
                                        Try
                                            For Each a In DataGridView2.Columns
                                                ' VB names ignore case, so fillweight sets the
                                                ' column's FillWeight.
                                                a.fillweight = 1
                                            Next
                                            DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                        Catch exx As Exception
                                            ' The console gets the first failure's message (ex),
                                            ' not the retry's (exx).
                                            Console.WriteLine(ex.Message)
                                            GlobalVariable1.EndProgressBar()
                                            ' Close is wrapped in its own Try so a failure there
                                            ' cannot stop GC.Collect and the exit.
                                            Try
                                                Me.Close()
                                            Catch
                                            End Try

                                            GC.Collect()
                                            ' Leaving here skips Load_Excel and every later option
                                            ' in this click; Me.Cursor is not reset on this path.
                                            Exit Sub
                                        End Try
                                    End Try

                                    ' Load_Excel runs once the grid is bound and Way_ShtName holds
                                    ' "All_Matched_Records".
                                    Load_Excel()
                                    ' Disposes the unshown window through its second reference.
                                    F_Nav.Dispose()
                                    F_Nav = Nothing
                                    Me.Cursor = Cursors.Default

                                End If
                            Catch ex As Exception
                                ' A failure anywhere in this block, including one thrown out of
                                ' Load_Excel, ends the whole click here after the UI reset and
                                ' both messages; later options do not run.
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                GlobalVariable1.EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If
                        ' Second in order. StableFlds is cleared and rebuilt here, so whatever the
                        ' matched-records block or an earlier run left in it is replaced.
                        If Chk_UnmatchBothTable.Checked = True Then
                            GlobalVariable1.StableFlds = Nothing
                            Try

                                ' If the matched-records block already ran, the names end in "$"
                                ' and are left as they are.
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

                                ' Replaces the aliased pair from the matched block with the bare
                                ' secondary name, and stores the third name in ThdTable.
                                GlobalVariable1.setabname = SecFld
                                GlobalVariable1.ThdTable = ThdFld
                                ' Builds "tf.[name] as [t_name]" from the checked primary fields,
                                ' e.g. "tf.[A] as [t_A],tf.[B] as [t_B]" after trimming.
                                For k As Integer = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1
                                    GlobalVariable1.StableFlds = GlobalVariable1.StableFlds & "tf.[" & Lst_SF_3_PriFld.CheckedItems(k).ToString & "] as [t_" & Lst_SF_3_PriFld.CheckedItems(k).ToString & "],"
                                Next
                                ' No primary field checked leaves StableFlds as Nothing; TrimEnd
                                ' then throws and the empty Catch absorbs it.
                                GlobalVariable1.StableFlds = GlobalVariable1.StableFlds.TrimEnd(",")


                            Catch ex As Exception
                            End Try
                            ' Any failure from here ends the click, skipping the options after
                            ' this one.
                            Try
                                GlobalVariable1.gReintFld = "Unmatched Records from both Tables"
                                ' The sheet name for unmatched records, set before this block's
                                ' Load_Excel call.
                                Way_ShtName = "Unmatched_Records"

                                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                                PrimaryVal = GlobalVariable1.gReMinVal

                                ' Same three-part text as every other block computes.
                                GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                                ' Fresh audit fields for this option's own entry.
                                GlobalVariable1.EmptyAuditLogVariables()

                                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                                ' Template mode: one more AddTo_TemplateLog call for this option,
                                ' with nothing bound.
                                If GlobalVariable1.eCTemp = "Yes" Then
                                    GlobalVariable1.gReReRunStatus = False
                                    GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                                    GlobalVariable1.AddTo_TemplateLog(1)
                                Else
                                    ' Created and disposed here, never shown.
                                    Dim FrmNav As New FrmNavigate
                                    '----------------------------------Result View----------------------------------------------------------------
                                    ' Show the Progress bar
                                    GlobalVariable1.STartProgressBar()

                                    Dim F_Nav As FrmNavigate
                                    F_Nav = FrmNav

                                    ' Neither outcome ends the click in this part; a binding
                                    ' failure only adds a message.
                                    If GlobalVariable1.FrmResultsEarlyBinding Then
                                        ' Zero rows stops the progress bar and then carries on to
                                        ' log zero and load.
                                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                            ' If No record found interface  passed to form function and is not hidden
                                            GlobalVariable1.EndProgressBar()
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GlobalVariable1.EndProgressBar()
                                    End If
                                    ' Hide the Progress bar. Interface passed to control the progress bar
                                    GlobalVariable1.EndProgressBar()
                                    ' Logged before binding, with whatever row count Tables(0)
                                    ' has, zero included.
                                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                    ' Grid settings first, then the bind with its one retry.
                                    ResultDataGridViewSettings()
                                    DataGridView2.DoubleBuffered(True)
                                    DataGridView2.DoubleBuffered(True)
                                    Try
                                        DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        ' Second attempt with every existing column at FillWeight
                                        ' 1, so the total equals the column count.
                                        Try
                                            For Each a In DataGridView2.Columns
                                                a.fillweight = 1
                                            Next
                                            DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                        Catch exx As Exception
                                            ' Only the first failure's message is written.
                                            Console.WriteLine(ex.Message)
                                            GlobalVariable1.EndProgressBar()
                                            Try
                                                Me.Close()
                                            Catch
                                            End Try

                                            ' GC.Collect runs before leaving; Load_Excel and the
                                            ' later options are skipped.
                                            GC.Collect()
                                            Exit Sub
                                        End Try
                                    End Try

                                    ' Called after the bind, with Way_ShtName holding
                                    ' "Unmatched_Records".
                                    Load_Excel()
                                    F_Nav.Dispose()
                                    F_Nav = Nothing
                                    Me.Cursor = Cursors.Default

                                End If
                            Catch ex As Exception
                                ' Ends the click on any failure in this block; later options do
                                ' not run.
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                GlobalVariable1.EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If
                        ' Third in order. StableFlds is not cleared here, so if the unmatch block
                        ' ran it still holds that block's tf list.
                        If Chk_OnlyInPrimary.Checked = True Then
                            Try

                                ' The names already carry "$" if an earlier block ran; the rule
                                ' then leaves them alone.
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

                                ' Bare names again; setabname gets the secondary name whatever an
                                ' earlier block stored in it.
                                GlobalVariable1.setabname = SecFld
                                GlobalVariable1.ThdTable = ThdFld
                            Catch ex As Exception
                            End Try
                            ' The rest of the block is covered by this Catch; a failure ends the
                            ' click.
                            Try
                                GlobalVariable1.gReintFld = "All Primary Files"
                                ' Sheet name for this option, held in Way_ShtName until Load_Excel
                                ' is called below.
                                Way_ShtName = "Only_In_Primary"

                                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                                PrimaryVal = GlobalVariable1.gReMinVal

                                ' Recomputed from the same three lists as in the earlier blocks.
                                GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                                ' Each option gets its own cleared and refilled audit fields.
                                GlobalVariable1.EmptyAuditLogVariables()

                                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                                ' Template mode adds this option's template log call only.
                                If GlobalVariable1.eCTemp = "Yes" Then
                                    GlobalVariable1.gReReRunStatus = False
                                    GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                                    GlobalVariable1.AddTo_TemplateLog(1)
                                Else
                                    ' Not shown in this part; only disposed after Load_Excel.
                                    Dim FrmNav As New FrmNavigate
                                    '----------------------------------Result View----------------------------------------------------------------
                                    ' Show the Progress bar
                                    GlobalVariable1.STartProgressBar()

                                    Dim F_Nav As FrmNavigate
                                    F_Nav = FrmNav

                                    ' The binding check here only adds a message on failure and
                                    ' never ends the click.
                                    If GlobalVariable1.FrmResultsEarlyBinding Then
                                        ' An empty result still goes on to the audit call and
                                        ' Load_Excel.
                                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                            ' If No record found interface  passed to form function and is not hidden
                                            GlobalVariable1.EndProgressBar()
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GlobalVariable1.EndProgressBar()
                                    End If
                                    ' Hide the Progress bar. Interface passed to control the progress bar
                                    GlobalVariable1.EndProgressBar()
                                    ' Audit entry for this option, written before the grid is
                                    ' bound.
                                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                    ResultDataGridViewSettings()
                                    DataGridView2.DoubleBuffered(True)
                                    DataGridView2.DoubleBuffered(True)
                                    ' First bind attempt; a failure leads to the FillWeight retry.
                                    Try
                                        DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        ' Retry after lowering each column's FillWeight to 1.
                                        Try
                                            For Each a In DataGridView2.Columns
                                                a.fillweight = 1
                                            Next
                                            DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                        Catch exx As Exception
                                            ' Logs ex, the first failure, to the console.
                                            Console.WriteLine(ex.Message)
                                            GlobalVariable1.EndProgressBar()
                                            Try
                                                Me.Close()
                                            Catch
                                            End Try

                                            GC.Collect()
                                            ' Leaves without Load_Excel and without the later
                                            ' options.
                                            Exit Sub
                                        End Try
                                    End Try

                                    ' Called after the bind, with Way_ShtName "Only_In_Primary".
                                    Load_Excel()
                                    F_Nav.Dispose()
                                    F_Nav = Nothing
                                    Me.Cursor = Cursors.Default

                                End If
                            Catch ex As Exception
                                ' A failure ends the click here; later options are skipped.
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                GlobalVariable1.EndProgressBar()
                                Me.Close()

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If
                        ' Fourth in order; StableFlds is left as earlier blocks set it.
                        If Chk_OnlyInSecondary.Checked = True Then

                            Try

                                ' The sign rule is a no-op here if an earlier block already added
                                ' the "$".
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

                                ' setabname and ThdTable take the bare adjusted names.
                                GlobalVariable1.setabname = SecFld
                                GlobalVariable1.ThdTable = ThdFld
                            Catch ex As Exception
                            End Try
                            ' A failure from here ends the click in this block's Catch.
                            Try
                                GlobalVariable1.gReintFld = "All Secondary Files"
                                ' This option's sheet name, used when Load_Excel is called further
                                ' down.
                                Way_ShtName = "Only_In_Secondary"

                                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                                PrimaryVal = GlobalVariable1.gReMinVal

                                ' Same joined column text as in the earlier blocks.
                                GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                                ' Audit fields reset for this option's entry.
                                GlobalVariable1.EmptyAuditLogVariables()


                                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                                ' Template mode adds this option's template log entry only.
                                If GlobalVariable1.eCTemp = "Yes" Then
                                    GlobalVariable1.gReReRunStatus = False
                                    GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                                    GlobalVariable1.AddTo_TemplateLog(1)
                                Else
                                    ' Created for disposal only; the grid on this form carries the
                                    ' results.
                                    Dim FrmNav As New FrmNavigate
                                    '----------------------------------Result View----------------------------------------------------------------
                                    ' Show the Progress bar
                                    GlobalVariable1.STartProgressBar()

                                    Dim F_Nav As FrmNavigate
                                    F_Nav = FrmNav

                                    ' A failure here shows the binding error but does not stop the
                                    ' block.
                                    If GlobalVariable1.FrmResultsEarlyBinding Then
                                        ' Zero rows does not stop the block either.
                                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                            ' If No record found interface  passed to form function and is not hidden
                                            GlobalVariable1.EndProgressBar()
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GlobalVariable1.EndProgressBar()
                                    End If
                                    ' Hide the Progress bar. Interface passed to control the progress bar
                                    GlobalVariable1.EndProgressBar()
                                    ' The logged row count may be zero on this path.
                                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                    ' Settings, then binding of DataGridView2 to Tables(0).
                                    ResultDataGridViewSettings()
                                    DataGridView2.DoubleBuffered(True)
                                    DataGridView2.DoubleBuffered(True)
                                    Try
                                        DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        ' FillWeight retry: each column set to 1 before binding
                                        ' again.
                                        Try
                                            For Each a In DataGridView2.Columns
                                                a.fillweight = 1
                                            Next
                                            DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                        Catch exx As Exception
                                            ' The console gets the first exception's message.
                                            Console.WriteLine(ex.Message)
                                            GlobalVariable1.EndProgressBar()
                                            Try
                                                Me.Close()
                                            Catch
                                            End Try

                                            GC.Collect()
                                            ' Skips Load_Excel and any remaining options.
                                            Exit Sub
                                        End Try
                                    End Try

                                    ' Load_Excel with Way_ShtName "Only_In_Secondary".
                                    Load_Excel()
                                    F_Nav.Dispose()
                                    F_Nav = Nothing
                                    Me.Cursor = Cursors.Default

                                End If
                            Catch ex As Exception
                                ' Any failure in this block ends the click.
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                GlobalVariable1.EndProgressBar()
                                Me.Close()

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If
                        ' Fifth in order; StableFlds is not reset here.
                        If Chk_OnlyInThird.Checked = True Then
                            Try

                                ' Adds "$" only where the name has none.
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

                                ' Bare names, as in the other non-match blocks.
                                GlobalVariable1.setabname = SecFld
                                GlobalVariable1.ThdTable = ThdFld
                            Catch ex As Exception
                            End Try
                            ' The block body sits under this Catch; a failure ends the click.
                            Try
                                GlobalVariable1.gReintFld = "All Third Files"
                                ' Sheet name "Only_In_Third" for this block's Load_Excel call.
                                Way_ShtName = "Only_In_Third"

                                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                                PrimaryVal = GlobalVariable1.gReMinVal

                                ' Same joined column text as every block.
                                GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                                ' Audit fields reset before this option's copies.
                                GlobalVariable1.EmptyAuditLogVariables()

                                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                                ' Template mode records this option without binding or loading.
                                If GlobalVariable1.eCTemp = "Yes" Then
                                    GlobalVariable1.gReReRunStatus = False
                                    GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                                    GlobalVariable1.AddTo_TemplateLog(1)
                                Else
                                    ' Window created and disposed, never shown.
                                    Dim FrmNav As New FrmNavigate
                                    '----------------------------------Result View----------------------------------------------------------------
                                    ' Show the Progress bar
                                    GlobalVariable1.STartProgressBar()

                                    Dim F_Nav As FrmNavigate
                                    F_Nav = FrmNav

                                    ' The binding check does not end the click in this part.
                                    If GlobalVariable1.FrmResultsEarlyBinding Then
                                        ' An empty result continues to logging and loading.
                                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                            ' If No record found interface  passed to form function and is not hidden
                                            GlobalVariable1.EndProgressBar()
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GlobalVariable1.EndProgressBar()
                                    End If
                                    ' Hide the Progress bar. Interface passed to control the progress bar
                                    GlobalVariable1.EndProgressBar()
                                    ' Audit entry, possibly with a row count of zero.
                                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                    ResultDataGridViewSettings()
                                    DataGridView2.DoubleBuffered(True)
                                    DataGridView2.DoubleBuffered(True)
                                    ' Bind, with one FillWeight retry on failure.
                                    Try
                                        DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        ' Retry with FillWeight 1 on every existing column.
                                        Try
                                            For Each a In DataGridView2.Columns
                                                a.fillweight = 1
                                            Next
                                            DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                        Catch exx As Exception
                                            ' Writes ex to the console, not exx.
                                            Console.WriteLine(ex.Message)
                                            GlobalVariable1.EndProgressBar()
                                            Try
                                                Me.Close()
                                            Catch
                                            End Try

                                            GC.Collect()
                                            ' Leaving here skips Load_Excel and the last two
                                            ' options.
                                            Exit Sub
                                        End Try
                                    End Try

                                    ' Load_Excel for the only-in-third result.
                                    Load_Excel()
                                    F_Nav.Dispose()
                                    F_Nav = Nothing
                                    Me.Cursor = Cursors.Default

                                End If
                            Catch ex As Exception
                                ' A failure ends the click; the remaining options do not run.
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                GlobalVariable1.EndProgressBar()
                                Me.Close()

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If
                        ' Sixth in order; StableFlds is not reset here.
                        If Chk_AllInPrimary.Checked = True Then
                            Try

                                ' Sign rule once more; no change if "$" is already present.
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

                                ' Bare names stored in setabname and ThdTable.
                                GlobalVariable1.setabname = SecFld
                                GlobalVariable1.ThdTable = ThdFld
                            Catch ex As Exception
                            End Try
                            ' Failures here end the click in this block's Catch.
                            Try
                                GlobalVariable1.gReintFld = "All Records in Primary"
                                ' Sheet name for the all-in-primary result.
                                Way_ShtName = "All_In_Primary"

                                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                                PrimaryVal = GlobalVariable1.gReMinVal

                                ' Same gReIncrVal text as the earlier blocks.
                                GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                                ' Audit fields reset for this option.
                                GlobalVariable1.EmptyAuditLogVariables()

                                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                                ' Template mode: this option's template log call only.
                                If GlobalVariable1.eCTemp = "Yes" Then
                                    GlobalVariable1.gReReRunStatus = False
                                    GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                                    GlobalVariable1.AddTo_TemplateLog(1)
                                Else
                                    ' Window used only for disposal.
                                    Dim FrmNav As New FrmNavigate
                                    '----------------------------------Result View----------------------------------------------------------------
                                    ' Show the Progress bar
                                    GlobalVariable1.STartProgressBar()

                                    Dim F_Nav As FrmNavigate
                                    F_Nav = FrmNav

                                    ' Neither result of this check stops the block.
                                    If GlobalVariable1.FrmResultsEarlyBinding Then
                                        ' Zero rows still continues to the audit call and loading.
                                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                            ' If No record found interface  passed to form function and is not hidden
                                            GlobalVariable1.EndProgressBar()
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GlobalVariable1.EndProgressBar()
                                    End If
                                    ' Hide the Progress bar. Interface passed to control the progress bar
                                    GlobalVariable1.EndProgressBar()
                                    ' Audit entry, with a count that may be zero.
                                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                    ResultDataGridViewSettings()
                                    DataGridView2.DoubleBuffered(True)
                                    DataGridView2.DoubleBuffered(True)
                                    ' Bind, with the FillWeight retry below.
                                    Try
                                        DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        ' Each column's FillWeight set to 1, then the bind is
                                        ' tried again.
                                        Try
                                            For Each a In DataGridView2.Columns
                                                a.fillweight = 1
                                            Next
                                            DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                        Catch exx As Exception
                                            ' Only ex reaches the console.
                                            Console.WriteLine(ex.Message)
                                            GlobalVariable1.EndProgressBar()
                                            Try
                                                Me.Close()
                                            Catch
                                            End Try

                                            GC.Collect()
                                            ' Leaves before Load_Excel and before the all-in-both
                                            ' option.
                                            Exit Sub
                                        End Try
                                    End Try

                                    ' Load_Excel with Way_ShtName "All_In_Primary".
                                    Load_Excel()
                                    F_Nav.Dispose()
                                    F_Nav = Nothing
                                    Me.Cursor = Cursors.Default

                                End If
                            Catch ex As Exception
                                ' A failure ends the click; all-in-both does not run.
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                GlobalVariable1.EndProgressBar()
                                Me.Close()

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Last in order. StableFlds is cleared and rebuilt as plain bracketed
                        ' names.
                        If Chk_AllInBoth.Checked = True Then
                            GlobalVariable1.StableFlds = Nothing
                            Try

                                ' Sign rule; earlier blocks in this click have usually left
                                ' nothing to add.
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

                                ' Bare names in setabname and ThdTable.
                                GlobalVariable1.setabname = SecFld
                                GlobalVariable1.ThdTable = ThdFld
                                ' A and B checked give "[A],[B]" once trimmed, with no alias
                                ' prefix.
                                For k As Integer = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1
                                    GlobalVariable1.StableFlds = GlobalVariable1.StableFlds & "[" & Lst_SF_3_PriFld.CheckedItems(k).ToString & "],"
                                Next
                                ' With no checked primary field, TrimEnd on Nothing throws and the
                                ' empty Catch absorbs it.
                                GlobalVariable1.StableFlds = GlobalVariable1.StableFlds.TrimEnd(",")


                            Catch ex As Exception
                            End Try
                            ' Block body under this Catch.
                            Try
                                GlobalVariable1.gReintFld = "All Records in Both Files"
                                ' Sheet name "All_Records", set before Load_Excel.
                                Way_ShtName = "All_Records"


                                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                                PrimaryVal = GlobalVariable1.gReMinVal

                                ' Same joined text as all earlier blocks.
                                GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                                ' Audit fields reset for the last option.
                                GlobalVariable1.EmptyAuditLogVariables()

                                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                                ' Template mode: template log call only.
                                If GlobalVariable1.eCTemp = "Yes" Then
                                    GlobalVariable1.gReReRunStatus = False
                                    GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                                    GlobalVariable1.AddTo_TemplateLog(1)
                                Else
                                    ' Not shown; disposed after Load_Excel.
                                    Dim FrmNav As New FrmNavigate
                                    '----------------------------------Result View----------------------------------------------------------------
                                    ' Show the Progress bar
                                    GlobalVariable1.STartProgressBar()

                                    Dim F_Nav As FrmNavigate
                                    F_Nav = FrmNav

                                    ' A binding failure only adds a message here.
                                    If GlobalVariable1.FrmResultsEarlyBinding Then
                                        ' An empty result still continues.
                                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                            ' If No record found interface  passed to form function and is not hidden
                                            GlobalVariable1.EndProgressBar()
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GlobalVariable1.EndProgressBar()
                                    End If
                                    ' Hide the Progress bar. Interface passed to control the progress bar
                                    GlobalVariable1.EndProgressBar()
                                    ' Audit entry written before binding.
                                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                    ResultDataGridViewSettings()
                                    DataGridView2.DoubleBuffered(True)
                                    DataGridView2.DoubleBuffered(True)
                                    ' Bind, with one retry on failure.
                                    Try
                                        DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        ' FillWeight 1 retry on every existing column.
                                        Try
                                            For Each a In DataGridView2.Columns
                                                a.fillweight = 1
                                            Next
                                            DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                        Catch exx As Exception
                                            ' The first failure's message is logged.
                                            Console.WriteLine(ex.Message)
                                            GlobalVariable1.EndProgressBar()
                                            Try
                                                Me.Close()
                                            Catch
                                            End Try

                                            GC.Collect()
                                            ' Skips Load_Excel for all records.
                                            Exit Sub
                                        End Try
                                    End Try

                                    ' Load_Excel for the all-records result.
                                    Load_Excel()
                                    F_Nav.Dispose()
                                    F_Nav = Nothing
                                    Me.Cursor = Cursors.Default

                                End If
                            Catch ex As Exception
                                ' A failure ends the click.
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                GlobalVariable1.EndProgressBar()
                                Me.Close()

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If
                    End If
                    '===========Managa Output if Output is new worksheet =========================================================
                    If Rb_NewWrkbk.Checked = True Then
                        ' This target runs after the default-workbook part; the two radio buttons
                        ' are tested in separate Ifs, and if neither is checked no option block
                        ' runs.
                        Dim strFolderPath, strFileName As String
                        ' Folder and name are joined as given: folder "Out" and name "Match" give
                        ' "Out\Match.xlsx".
                        strFolderPath = Txt_SelectPath.Text & "\"
                        strFileName = Txt_WorkBookName.Text & ".xlsx"
                        ' Workbooks.Add makes the new workbook active, so ActiveWorkbook on the
                        ' next line is that workbook.
                        Globals.ThisAddIn.Application.Workbooks.Add()
                        ' Saved in the default workbook format before any option block runs; with
                        ' DisplayAlerts off Excel does not ask before replacing a file of that
                        ' name. A failure here goes to the final Catch, which closes the form
                        ' without a message.
                        Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(strFolderPath & strFileName, FileFormat:=Microsoft.Office.Interop.Excel.XlFileFormat.xlWorkbookDefault, CreateBackup:=False)

                        ' The option blocks below repeat the default-workbook sequence in the same
                        ' order, after the new workbook has been saved. Matched records come
                        ' first, and StableFlds is not cleared.
                        If Chk_MatchBothTable.Checked = True Then
                            Try

                                ' If the default-workbook part already ran, the names carry "$"
                                ' and are left unchanged.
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

                                ' The aliased pair, e.g. "[Sales$] sf, [Stock$] tf", is built
                                ' again.
                                GlobalVariable1.setabname = "[" & SecFld & "] sf, [" & ThdFld & "] tf" ' sf

                            Catch ex As Exception
                            End Try
                            ' A failure ends the click, including the remaining options.
                            Try
                                GlobalVariable1.gReintFld = "Records From Both the Files"
                                ' Sheet name set before this block's Load_Excel call.
                                Way_ShtName = "All_Matched_Records"

                                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                                PrimaryVal = GlobalVariable1.gReMinVal

                                ' Same joined text as the default-workbook part computed.
                                GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                                ' Audit fields reset for this option's entry.
                                GlobalVariable1.EmptyAuditLogVariables()

                                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                                ' Template mode: this option's template log call only.
                                If GlobalVariable1.eCTemp = "Yes" Then
                                    GlobalVariable1.gReReRunStatus = False
                                    GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                                    GlobalVariable1.AddTo_TemplateLog(1)
                                Else
                                    ' Created only to be disposed.
                                    Dim FrmNav As New FrmNavigate
                                    '----------------------------------Result View----------------------------------------------------------------
                                    ' Show the Progress bar
                                    GlobalVariable1.STartProgressBar()

                                    Dim F_Nav As FrmNavigate
                                    F_Nav = FrmNav

                                    ' A binding failure only adds a message in this part.
                                    If GlobalVariable1.FrmResultsEarlyBinding Then
                                        ' Zero rows continues to logging and loading.
                                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                            ' If No record found interface  passed to form function and is not hidden
                                            GlobalVariable1.EndProgressBar()
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GlobalVariable1.EndProgressBar()
                                    End If
                                    ' Hide the Progress bar. Interface passed to control the progress bar
                                    GlobalVariable1.EndProgressBar()
                                    ' Audit entry before the grid bind.
                                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                    ResultDataGridViewSettings()
                                    DataGridView2.DoubleBuffered(True)
                                    DataGridView2.DoubleBuffered(True)
                                    ' Bind, then the FillWeight retry on failure.
                                    Try
                                        DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        ' Retry with every column at FillWeight 1.
                                        Try
                                            For Each a In DataGridView2.Columns
                                                a.fillweight = 1
                                            Next
                                            DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                        Catch exx As Exception
                                            ' Logs ex, not exx.
                                            Console.WriteLine(ex.Message)
                                            GlobalVariable1.EndProgressBar()
                                            Try
                                                Me.Close()
                                            Catch
                                            End Try

                                            GC.Collect()
                                            ' Leaves before Load_Excel and before the later
                                            ' options.
                                            Exit Sub
                                        End Try
                                    End Try

                                    ' Load_Excel runs after the new workbook was created and
                                    ' saved; Way_ShtName holds "All_Matched_Records".
                                    Load_Excel()
                                    F_Nav.Dispose()
                                    F_Nav = Nothing
                                    Me.Cursor = Cursors.Default

                                End If
                            Catch ex As Exception
                                ' A failure ends the click and skips the later options.
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                GlobalVariable1.EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If
                        ' Second in order for the new workbook. StableFlds is cleared and rebuilt
                        ' with the tf list.
                        If Chk_UnmatchBothTable.Checked = True Then
                            GlobalVariable1.StableFlds = Nothing
                            Try

                                ' "$" added only where missing.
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

                                ' Bare names replace the aliased pair from the matched block.
                                GlobalVariable1.setabname = SecFld
                                GlobalVariable1.ThdTable = ThdFld
                                ' Primary fields as "tf.[name] as [t_name]", e.g. "tf.[A] as
                                ' [t_A]".
                                For k As Integer = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1
                                    GlobalVariable1.StableFlds = GlobalVariable1.StableFlds & "tf.[" & Lst_SF_3_PriFld.CheckedItems(k).ToString & "] as [t_" & Lst_SF_3_PriFld.CheckedItems(k).ToString & "],"
                                Next
                                ' TrimEnd on Nothing throws when no primary field is checked; the
                                ' empty Catch absorbs it.
                                GlobalVariable1.StableFlds = GlobalVariable1.StableFlds.TrimEnd(",")


                            Catch ex As Exception
                            End Try
                            ' Block body under this Catch.
                            Try
                                GlobalVariable1.gReintFld = "Unmatched Records from both Tables"
                                ' Sheet name for unmatched records.
                                Way_ShtName = "Unmatched_Records"

                                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                                PrimaryVal = GlobalVariable1.gReMinVal

                                ' Same gReIncrVal text.
                                GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                                ' Audit fields reset.
                                GlobalVariable1.EmptyAuditLogVariables()


                                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                                ' Template mode only logs to the template log.
                                If GlobalVariable1.eCTemp = "Yes" Then
                                    GlobalVariable1.gReReRunStatus = False
                                    GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                                    GlobalVariable1.AddTo_TemplateLog(1)
                                Else
                                    ' Unshown window, disposed after Load_Excel.
                                    Dim FrmNav As New FrmNavigate
                                    '----------------------------------Result View----------------------------------------------------------------
                                    ' Show the Progress bar
                                    GlobalVariable1.STartProgressBar()

                                    Dim F_Nav As FrmNavigate
                                    F_Nav = FrmNav

                                    ' No early exit on a binding failure here.
                                    If GlobalVariable1.FrmResultsEarlyBinding Then
                                        ' Zero rows continues to the audit call and loading.
                                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                            ' If No record found interface  passed to form function and is not hidden
                                            GlobalVariable1.EndProgressBar()
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GlobalVariable1.EndProgressBar()
                                    End If
                                    ' Hide the Progress bar. Interface passed to control the progress bar
                                    GlobalVariable1.EndProgressBar()
                                    ' Audit entry before binding.
                                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                    ResultDataGridViewSettings()
                                    DataGridView2.DoubleBuffered(True)
                                    DataGridView2.DoubleBuffered(True)
                                    ' Bind with one retry.
                                    Try
                                        DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        ' FillWeight 1 retry on every existing column.
                                        Try
                                            For Each a In DataGridView2.Columns
                                                a.fillweight = 1
                                            Next
                                            DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                        Catch exx As Exception
                                            ' Logs ex to the console.
                                            Console.WriteLine(ex.Message)
                                            GlobalVariable1.EndProgressBar()
                                            Try
                                                Me.Close()
                                            Catch
                                            End Try

                                            GC.Collect()
                                            ' Skips Load_Excel and the later options.
                                            Exit Sub
                                        End Try
                                    End Try

                                    ' Load_Excel with "Unmatched_Records".
                                    Load_Excel()
                                    F_Nav.Dispose()
                                    F_Nav = Nothing
                                    Me.Cursor = Cursors.Default

                                End If
                            Catch ex As Exception
                                ' A failure ends the click.
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                GlobalVariable1.EndProgressBar()
                                Me.Close()
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If
                        ' Third in order for the new workbook. StableFlds is not cleared, so if
                        ' the unmatch block just ran it still holds that block's tf list.
                        If Chk_OnlyInPrimary.Checked = True Then
                            Try

                                ' A "$" is added only where the name has none, so earlier blocks'
                                ' changes stay as they are.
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

                                ' setabname and ThdTable take the bare adjusted names, replacing
                                ' the values set by earlier blocks.
                                GlobalVariable1.setabname = SecFld
                                GlobalVariable1.ThdTable = ThdFld
                            Catch ex As Exception
                            End Try
                            ' Everything from here is under this block's Catch, which ends the
                            ' click on failure.
                            Try
                                GlobalVariable1.gReintFld = "All Primary Files"
                                ' Way_ShtName is "Only_In_Primary" when Load_Excel runs for this
                                ' option.
                                Way_ShtName = "Only_In_Primary"

                                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                                PrimaryVal = GlobalVariable1.gReMinVal

                                ' Recomputed to the same text as in the earlier blocks of this
                                ' click.
                                GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                                ' Audit fields cleared and refilled for this option's own entry.
                                GlobalVariable1.EmptyAuditLogVariables()

                                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                                ' Template mode: only this option's template log call.
                                If GlobalVariable1.eCTemp = "Yes" Then
                                    GlobalVariable1.gReReRunStatus = False
                                    GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                                    GlobalVariable1.AddTo_TemplateLog(1)
                                Else
                                    ' Created and later disposed without being shown.
                                    Dim FrmNav As New FrmNavigate
                                    '----------------------------------Result View----------------------------------------------------------------
                                    ' Show the Progress bar
                                    GlobalVariable1.STartProgressBar()

                                    Dim F_Nav As FrmNavigate
                                    F_Nav = FrmNav

                                    ' A binding failure shows its message and the block carries
                                    ' on.
                                    If GlobalVariable1.FrmResultsEarlyBinding Then
                                        ' An empty result still proceeds to the audit call, the
                                        ' bind and Load_Excel.
                                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                            ' If No record found interface  passed to form function and is not hidden
                                            GlobalVariable1.EndProgressBar()
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GlobalVariable1.EndProgressBar()
                                    End If
                                    ' Hide the Progress bar. Interface passed to control the progress bar
                                    GlobalVariable1.EndProgressBar()
                                    ' Written before binding; the count may be zero here.
                                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                    ResultDataGridViewSettings()
                                    DataGridView2.DoubleBuffered(True)
                                    DataGridView2.DoubleBuffered(True)
                                    ' Bind attempt; on failure the columns get FillWeight 1 and
                                    ' the bind is retried once.
                                    Try
                                        DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        Try
                                            For Each a In DataGridView2.Columns
                                                a.fillweight = 1
                                            Next
                                            DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                        Catch exx As Exception
                                            ' The console shows ex, the first failure.
                                            Console.WriteLine(ex.Message)
                                            GlobalVariable1.EndProgressBar()
                                            Try
                                                Me.Close()
                                            Catch
                                            End Try

                                            GC.Collect()
                                            ' Leaves without Load_Excel and without the remaining
                                            ' options.
                                            Exit Sub
                                        End Try
                                    End Try

                                    ' Load_Excel for the only-in-primary result.
                                    Load_Excel()
                                    F_Nav.Dispose()
                                    F_Nav = Nothing
                                    Me.Cursor = Cursors.Default

                                End If
                            Catch ex As Exception
                                ' Any failure here ends the click; later options are skipped.
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                GlobalVariable1.EndProgressBar()
                                Me.Close()

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If
                        ' Fourth in order for the new workbook; StableFlds keeps whatever earlier
                        ' blocks left in it.
                        If Chk_OnlyInSecondary.Checked = True Then
                            Try

                                ' Sign rule; nothing changes if an earlier block already added the
                                ' "$".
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

                                ' Bare adjusted names stored for this option.
                                GlobalVariable1.setabname = SecFld
                                GlobalVariable1.ThdTable = ThdFld
                            Catch ex As Exception
                            End Try
                            ' Failures from here are handled by this block's Catch.
                            Try
                                GlobalVariable1.gReintFld = "All Secondary Files"
                                ' Sheet name for the only-in-secondary result.
                                Way_ShtName = "Only_In_Secondary"

                                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                                PrimaryVal = GlobalVariable1.gReMinVal

                                ' Same joined column text as the earlier blocks.
                                GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                                ' Audit fields reset for this option.
                                GlobalVariable1.EmptyAuditLogVariables()


                                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                                ' Template mode records this option only in the template log.
                                If GlobalVariable1.eCTemp = "Yes" Then
                                    GlobalVariable1.gReReRunStatus = False
                                    GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                                    GlobalVariable1.AddTo_TemplateLog(1)
                                Else
                                    ' Not shown; disposed after Load_Excel.
                                    Dim FrmNav As New FrmNavigate
                                    '----------------------------------Result View----------------------------------------------------------------
                                    ' Show the Progress bar
                                    GlobalVariable1.STartProgressBar()

                                    Dim F_Nav As FrmNavigate
                                    F_Nav = FrmNav

                                    ' No exit on a binding failure in this part.
                                    If GlobalVariable1.FrmResultsEarlyBinding Then
                                        ' No exit on an empty result either.
                                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                            ' If No record found interface  passed to form function and is not hidden
                                            GlobalVariable1.EndProgressBar()
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GlobalVariable1.EndProgressBar()
                                    End If
                                    ' Hide the Progress bar. Interface passed to control the progress bar
                                    GlobalVariable1.EndProgressBar()
                                    ' Audit entry written before the bind.
                                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                    ResultDataGridViewSettings()
                                    DataGridView2.DoubleBuffered(True)
                                    DataGridView2.DoubleBuffered(True)
                                    ' Bind with one retry.
                                    Try
                                        DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        ' Retry with every existing column at FillWeight 1.
                                        Try
                                            For Each a In DataGridView2.Columns
                                                a.fillweight = 1
                                            Next
                                            DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                        Catch exx As Exception
                                            ' Only ex is written to the console.
                                            Console.WriteLine(ex.Message)
                                            GlobalVariable1.EndProgressBar()
                                            Try
                                                Me.Close()
                                            Catch
                                            End Try

                                            GC.Collect()
                                            ' Leaves before Load_Excel and before the remaining
                                            ' options.
                                            Exit Sub
                                        End Try
                                    End Try

                                    ' Load_Excel with "Only_In_Secondary" as Way_ShtName.
                                    Load_Excel()
                                    F_Nav.Dispose()
                                    F_Nav = Nothing
                                    Me.Cursor = Cursors.Default

                                End If
                            Catch ex As Exception
                                ' A failure ends the click here.
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                GlobalVariable1.EndProgressBar()
                                Me.Close()

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If
                        ' Fifth in order for the new workbook; StableFlds is not reset.
                        If Chk_OnlyInThird.Checked = True Then
                            Try

                                ' "$" added only when the name has none.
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

                                ' Bare names stored in setabname and ThdTable.
                                GlobalVariable1.setabname = SecFld
                                GlobalVariable1.ThdTable = ThdFld
                            Catch ex As Exception
                            End Try
                            ' Block body under this Catch.
                            Try
                                GlobalVariable1.gReintFld = "All Third Files"
                                ' Sheet name for the only-in-third result.
                                Way_ShtName = "Only_In_Third"

                                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                                PrimaryVal = GlobalVariable1.gReMinVal

                                ' Same gReIncrVal text.
                                GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                                ' Audit fields reset for this option.
                                GlobalVariable1.EmptyAuditLogVariables()

                                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                                ' Template mode: template log call only.
                                If GlobalVariable1.eCTemp = "Yes" Then
                                    GlobalVariable1.gReReRunStatus = False
                                    GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                                    GlobalVariable1.AddTo_TemplateLog(1)
                                Else
                                    ' Window kept only for disposal.
                                    Dim FrmNav As New FrmNavigate
                                    '----------------------------------Result View----------------------------------------------------------------
                                    ' Show the Progress bar
                                    GlobalVariable1.STartProgressBar()

                                    Dim F_Nav As FrmNavigate
                                    F_Nav = FrmNav

                                    ' This check never ends the click in this part.
                                    If GlobalVariable1.FrmResultsEarlyBinding Then
                                        ' An empty result continues to logging and loading.
                                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                            ' If No record found interface  passed to form function and is not hidden
                                            GlobalVariable1.EndProgressBar()
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GlobalVariable1.EndProgressBar()
                                    End If
                                    ' Hide the Progress bar. Interface passed to control the progress bar
                                    GlobalVariable1.EndProgressBar()
                                    ' Audit entry, with a row count that may be zero.
                                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                    ResultDataGridViewSettings()
                                    DataGridView2.DoubleBuffered(True)
                                    DataGridView2.DoubleBuffered(True)
                                    ' Bind with one retry.
                                    Try
                                        DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        ' FillWeight 1 on each column, then the bind is tried
                                        ' again.
                                        Try
                                            For Each a In DataGridView2.Columns
                                                a.fillweight = 1
                                            Next
                                            DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                        Catch exx As Exception
                                            ' Only the first failure's message is written.
                                            Console.WriteLine(ex.Message)
                                            GlobalVariable1.EndProgressBar()
                                            Try
                                                Me.Close()
                                            Catch
                                            End Try

                                            GC.Collect()
                                            ' Skips Load_Excel and the last two options.
                                            Exit Sub
                                        End Try
                                    End Try

                                    ' Load_Excel with "Only_In_Third".
                                    Load_Excel()
                                    F_Nav.Dispose()
                                    F_Nav = Nothing
                                    Me.Cursor = Cursors.Default

                                End If
                            Catch ex As Exception
                                ' A failure ends the click; all-in-primary and all-in-both are
                                ' skipped.
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                GlobalVariable1.EndProgressBar()
                                Me.Close()

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If
                        ' Sixth in order for the new workbook; StableFlds is not reset.
                        If Chk_AllInPrimary.Checked = True Then
                            Try

                                ' Sign rule; no change once "$" is present.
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

                                ' Bare names for this option.
                                GlobalVariable1.setabname = SecFld
                                GlobalVariable1.ThdTable = ThdFld
                            Catch ex As Exception
                            End Try
                            ' Failures here end the click in this block's Catch.
                            Try
                                GlobalVariable1.gReintFld = "All Records in Primary"
                                ' Sheet name "All_In_Primary" for this block's Load_Excel call.
                                Way_ShtName = "All_In_Primary"

                                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                                PrimaryVal = GlobalVariable1.gReMinVal

                                ' Same joined text as the earlier blocks.
                                GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                                ' Audit fields reset.
                                GlobalVariable1.EmptyAuditLogVariables()

                                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld

                                ' Template mode: template log call only.
                                If GlobalVariable1.eCTemp = "Yes" Then
                                    GlobalVariable1.gReReRunStatus = False
                                    GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                                    GlobalVariable1.AddTo_TemplateLog(1)
                                Else
                                    ' Window used only for disposal.
                                    Dim FrmNav As New FrmNavigate
                                    '----------------------------------Result View----------------------------------------------------------------
                                    ' Show the Progress bar
                                    GlobalVariable1.STartProgressBar()

                                    Dim F_Nav As FrmNavigate
                                    F_Nav = FrmNav

                                    ' Neither outcome of this check stops the block.
                                    If GlobalVariable1.FrmResultsEarlyBinding Then
                                        ' Zero rows still continues.
                                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                            ' If No record found interface  passed to form function and is not hidden
                                            GlobalVariable1.EndProgressBar()
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GlobalVariable1.EndProgressBar()
                                    End If
                                    ' Hide the Progress bar. Interface passed to control the progress bar
                                    GlobalVariable1.EndProgressBar()
                                    ' Audit entry, count possibly zero.
                                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                    ResultDataGridViewSettings()
                                    DataGridView2.DoubleBuffered(True)
                                    DataGridView2.DoubleBuffered(True)
                                    ' Bind, with the retry below on failure.
                                    Try
                                        DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        ' Each column set to FillWeight 1, then the bind is tried
                                        ' again.
                                        Try
                                            For Each a In DataGridView2.Columns
                                                a.fillweight = 1
                                            Next
                                            DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                        Catch exx As Exception
                                            ' ex goes to the console, not exx.
                                            Console.WriteLine(ex.Message)
                                            GlobalVariable1.EndProgressBar()
                                            Try
                                                Me.Close()
                                            Catch
                                            End Try

                                            GC.Collect()
                                            ' Leaves before Load_Excel and before the all-in-both
                                            ' option.
                                            Exit Sub
                                        End Try
                                    End Try

                                    ' Load_Excel for the all-in-primary result.
                                    Load_Excel()
                                    F_Nav.Dispose()
                                    F_Nav = Nothing
                                    Me.Cursor = Cursors.Default

                                End If
                            Catch ex As Exception
                                ' A failure ends the click; all-in-both does not run.
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                GlobalVariable1.EndProgressBar()
                                Me.Close()

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If

                        ' Last in order for the new workbook. StableFlds is cleared and rebuilt as
                        ' plain bracketed names.
                        If Chk_AllInBoth.Checked = True Then
                            GlobalVariable1.StableFlds = Nothing
                            Try

                                ' "$" added only where missing.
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

                                ' Bare names in setabname and ThdTable.
                                GlobalVariable1.setabname = SecFld
                                GlobalVariable1.ThdTable = ThdFld
                                ' A and B checked give "[A],[B]" after trimming, with no alias.
                                For k As Integer = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1
                                    GlobalVariable1.StableFlds = GlobalVariable1.StableFlds & "[" & Lst_SF_3_PriFld.CheckedItems(k).ToString & "],"
                                Next
                                ' With no checked primary field, TrimEnd on Nothing throws and the
                                ' empty Catch absorbs it.
                                GlobalVariable1.StableFlds = GlobalVariable1.StableFlds.TrimEnd(",")


                            Catch ex As Exception
                            End Try
                            ' Block body under this Catch.
                            Try
                                GlobalVariable1.gReintFld = "All Records in Both Files"
                                ' Sheet name "All_Records", set before Load_Excel.
                                Way_ShtName = "All_Records"


                                '<CAAT Form Auto generate code, Editing this section will lead to Error>
                                PrimaryVal = GlobalVariable1.gReMinVal

                                ' Same joined text as every earlier block.
                                GlobalVariable1.gReIncrVal = PrimaryVal & "," & GlobalVariable1.gReMaxVal & "," & GlobalVariable1.SecFldToDisplay

                                ' Audit fields reset for the last option.
                                GlobalVariable1.EmptyAuditLogVariables()

                                GlobalVariable1.ALgRechkFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgRetypofFunc = GlobalVariable1.GFName
                                GlobalVariable1.ALgReFirstFld = GlobalVariable1.gReFirstFld
                                GlobalVariable1.ALgReSecFld = GlobalVariable1.gReSecFld
                                GlobalVariable1.ALgReMinVal = GlobalVariable1.gReMinVal
                                GlobalVariable1.ALgReMaxVal = GlobalVariable1.gReMaxVal
                                GlobalVariable1.ALgReIncrVal = GlobalVariable1.gReIncrVal
                                GlobalVariable1.ALgRePeriodType = GlobalVariable1.gRePeriodType
                                GlobalVariable1.ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                                GlobalVariable1.ALgReActualcond = GlobalVariable1.gReActualcond
                                GlobalVariable1.ALgReRngFrom = GlobalVariable1.gReRngFrom
                                GlobalVariable1.ALgReRngTo = GlobalVariable1.gReRngTo
                                GlobalVariable1.ALgReintFld = GlobalVariable1.gReintFld


                                ' Template mode: template log call only.
                                If GlobalVariable1.eCTemp = "Yes" Then
                                    GlobalVariable1.gReReRunStatus = False
                                    GlobalVariable1.temp_GFunName = "Relate- 3_WayMatching"
                                    GlobalVariable1.AddTo_TemplateLog(1)
                                Else
                                    ' Not shown; disposed after Load_Excel.
                                    Dim FrmNav As New FrmNavigate
                                    '----------------------------------Result View----------------------------------------------------------------
                                    ' Show the Progress bar
                                    GlobalVariable1.STartProgressBar()

                                    Dim F_Nav As FrmNavigate
                                    F_Nav = FrmNav

                                    ' A binding failure only adds a message.
                                    If GlobalVariable1.FrmResultsEarlyBinding Then
                                        ' An empty result still continues.
                                        If GlobalVariable1.cDs.Tables(0).Rows.Count = 0 Then
                                            ' If No record found interface  passed to form function and is not hidden
                                            GlobalVariable1.EndProgressBar()
                                        End If
                                    Else
                                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        GlobalVariable1.EndProgressBar()
                                    End If
                                    ' Hide the Progress bar. Interface passed to control the progress bar
                                    GlobalVariable1.EndProgressBar()
                                    ' Audit entry before binding.
                                    GlobalVariable1.AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                    ResultDataGridViewSettings()
                                    DataGridView2.DoubleBuffered(True)
                                    DataGridView2.DoubleBuffered(True)
                                    ' Bind, with one retry.
                                    Try
                                        DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                    Catch ex As Exception
                                        ' FillWeight 1 retry on every existing column.
                                        Try
                                            For Each a In DataGridView2.Columns
                                                a.fillweight = 1
                                            Next
                                            DataGridView2.DataSource = GlobalVariable1.cDs.Tables(0).DefaultView
                                        Catch exx As Exception
                                            ' The first failure's message is written.
                                            Console.WriteLine(ex.Message)
                                            GlobalVariable1.EndProgressBar()
                                            Try
                                                Me.Close()
                                            Catch
                                            End Try

                                            GC.Collect()
                                            ' Skips Load_Excel for all records.
                                            Exit Sub
                                        End Try
                                    End Try

                                    ' Load_Excel for the all-records result.
                                    Load_Excel()
                                    F_Nav.Dispose()
                                    F_Nav = Nothing
                                    Me.Cursor = Cursors.Default

                                End If
                            Catch ex As Exception
                                ' A failure ends the click.
                                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                                GlobalVariable1.EndProgressBar()
                                Me.Close()

                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                MessageBox.Show(GlobalVariable1.PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            End Try
                        End If
                    End If
                End If
                ' Normal completion of every path that reaches the end of the branch chain,
                ' template mode included: the Excel cursor, progress bar, alerts and screen
                ' updating are restored.
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
                GlobalVariable1.EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            Catch ex As Exception
                ' Catches exceptions that no inner Catch handled, such as those from building the
                ' field lists, closing the form or saving the new workbook; the form is closed and
                ' settings restored with no message shown.
                Me.Close()
                GlobalVariable1.EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = XlMousePointer.xlDefault
            End Try
            ' Runs after the inner Try both on normal completion and after its Catch.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Catch ex As Exception
            ' Reached by exceptions from the progress bar start and the global resets, which sit
            ' outside the inner Try, or from the inner Catch itself.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        Finally
            ' Every Exit Sub inside this Try also passes through here.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub
End Class

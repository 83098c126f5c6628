Option Compare Text

Imports WINCER_GRD.GRD
Imports Microsoft.Office.Interop
Imports System.IO
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports WINCER_Tab.CustomTabControl
Imports System.Data.SqlClient
Imports System.Linq.Expressions
Imports System.Drawing.Printing
Imports System.Windows.Forms.VisualStyles
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Security
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Data.OleDb
Imports WINCER_PF
Imports SolroTix.ExtensionMethods

Partial Public Class Frm_CompareNColumnFourFiles


    ''' <summary>
    ''' Works in three stages in a fixed order: it validates the chosen options and target, builds
    ''' the shared field-list strings, and then runs the comparisons, which all read those strings.
    ''' Moving the list building below any branch would give that branch an empty or stale select
    ''' list. The whole run happens inside the click, so Excel and this dialog stay busy until the
    ''' last ticked option has finished.
    ''' </summary>
    Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click
        'Added at 2018400099 to show default cursor - 17/02/2018
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ' With screen updating off, Excel does not repaint while results are loaded and sheets are
        ' written, which keeps the run faster. The same lines that restore alerts also restore
        ' this setting.
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' Stored before the outer Try starts. The audit-log copies in each branch take
        ' GlobalVariable1.GFName for both ALgRechkFunc and ALgRetypofFunc.
        GFName = "CompareNColumn_FourFiles"
        ' Removes the tables from the DataSet that cDs refers to now, before it is replaced.
        ' Anything still holding that old DataSet object therefore finds it without tables.
        cDs.Tables.Clear()
        ' Every branch reads cDs.Tables(0) after calling FrmResultsEarlyBinding, so that call has
        ' to leave at least one table in this fresh DataSet. If it leaves none, the Tables(0)
        ' access throws and the catch of that branch ends the run.
        cDs = New DataSet

        Try
        Try
            ' The seven boxes are the output options, and with none ticked there is nothing to
            ' run. This Return happens before StartProgressBar, so no EndProgressBar is needed,
            ' and it still passes through the outer Finally, which turns alerts and screen
            ' updating back on.
            If Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInSecondary.Checked = False And Chk_OnlyInThird.Checked = False And Chk_OnlyInFourth.Checked = False And Chk_AllInPrimary.Checked = False And Chk_AllInBoth.Checked = False Then
                MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Return : End If
            ' Only a new workbook needs a target: the folder and name are later joined as folder &
            ' "\" & name & ".xlsx". The = "" test matches only an empty box, so a box holding just
            ' spaces passes.
            If Rb_NewWorkbook.Checked = True Then
                If Txt_Selectedpath.Text = "" Then
                    MessageBox.Show("Please select path to save this workbook", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Return : End If
                ' The name is entered without an extension, because ".xlsx" is appended at save
                ' time: "Run1" is saved as Run1.xlsx.
                If Txt_TempName.Text = "" Then
                    MessageBox.Show("Please enter workbook name", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : Return : End If
            End If
        Catch ex As Exception
        End Try
        ' Started only after validation, so the early Returns above need no EndProgressBar. Each
        ' exit path after this point calls EndProgressBar before leaving, apart from a failure in
        ' the field-list building, which goes to the catch at the end that also ends it.
        STartProgressBar()
        ' Repeats the settings from the top of the handler now that the progress display is up.
        ' Both stay off through every branch below.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        ' gReMinVal and gReMaxVal are built below by appending, and unlike SecFldToDisplay and
        ' gReActualcond on the next lines, this handler does not set them to Nothing. Their
        ' starting value is whatever remains after this call, so it must run before the loops.
        EmptyGlobalVariables() '4-3-2013 To clear all global variables

        ' SecFldToDisplay and gReActualcond are built by appending in the loops below, so both are
        ' cleared first. Nothing & "text" yields "text" in Visual Basic, so the first appended
        ' item needs no special case.
        SecFldToDisplay = Nothing
        gReActualcond = Nothing '16-02-013 to initially assign empty value to distinct filed
        'Temporary code for autorun. assigning first current dgv column name to primary key and assigning common 
        'column from another table to secondary 
        Try
            ' Wraps the selected key column in square brackets so that a name with spaces stays
            ' one identifier: "Invoice No" gives "[Invoice No]". With nothing selected,
            ' SelectedItem is Nothing and the result is "[]".
            gReFirstFld = ("[" & Lst_PriFld.SelectedItem & "]")
            ' The secondary key is bracketed the same way. Each branch later copies both keys into
            ' ALgReFirstFld and ALgReSecFld for the audit log.
            gReSecFld = ("[" & Lst_SecFld.SelectedItem & "]") '-- assigning temporga values for primary and secondary key is completed
            ' Cleared here, then given a per-option label in each branch, such as "Records From
            ' Both the Files", before the audit-log copy reads it.
            gReintFld = Nothing
            ' Builds the primary part of the select list from the ticked items, in list order. The
            ' pf alias names the primary table, and each column is renamed with a p_ prefix so
            ' that columns of the same name from other files stay apart. Ticking "Amt" and "Date"
            ' gives "pf.[Amt] as [p_Amt],pf.[Date] as [p_Date],".
            For p = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1 ''To display selected fields from primary table
                gReMinVal = gReMinVal & "pf." & "[" & Lst_SF_3_PriFld.CheckedItems(p).ToString & "]" & " as " & "[p_" & Lst_SF_3_PriFld.CheckedItems(p).ToString & "],"
            Next
            ' Drops the comma left after the last item, so the example above ends at "[p_Date]".
            ' The lists are later joined to each other with commas of their own.
            gReMinVal = gReMinVal.TrimEnd(",")
            ' Follows the same pattern for the secondary list, with the sf alias and the s_
            ' prefix. Ticking "Amt" here gives "sf.[Amt] as [s_Amt]", which sits beside "[p_Amt]"
            ' from the primary list without a name clash.
            For s As Integer = 0 To Lst_SF_3_SecFld.CheckedItems.Count - 1 ''To display selected fields from secondary table
                gReMaxVal = gReMaxVal & "sf." & "[" & Lst_SF_3_SecFld.CheckedItems(s).ToString & "]" & " as " & "[s_" & Lst_SF_3_SecFld.CheckedItems(s).ToString & "],"
            Next
            gReMaxVal = gReMaxVal.TrimEnd(",")
            ' Collects the third list, with alias tf and prefix t_, into SecFldToDisplay. The
            ' third-only options later rebuild the same text into ThdTableFlds.
            For t = 0 To Lst_SF_3_ThdFld.CheckedItems.Count - 1 ''To display selected fields from third table
                SecFldToDisplay = SecFldToDisplay & "tf." & "[" & Lst_SF_3_ThdFld.CheckedItems(t).ToString & "]" & " as " & "[t_" & Lst_SF_3_ThdFld.CheckedItems(t).ToString & "],"
            Next
            ' At least one item must be ticked in the third list. SecFldToDisplay was set to
            ' Nothing above and the loop adds nothing for an empty list, so calling TrimEnd then
            ' throws. That exception goes to the catch near the end, which closes the form without
            ' a message.
            SecFldToDisplay = SecFldToDisplay.TrimEnd(",")
            ' Collects the fourth list, with alias ff and prefix f_, into gReActualcond. Only the
            ' fully matched and fourth-only options put it into their select list.
            For f = 0 To Lst_SF_3_FourthFld.CheckedItems.Count - 1 ''To display selected fields from fourth table
                gReActualcond = gReActualcond & "ff." & "[" & Lst_SF_3_FourthFld.CheckedItems(f).ToString & "]" & " as " & "[f_" & Lst_SF_3_FourthFld.CheckedItems(f).ToString & "],"
            Next
            ' The same rule applies as for the third list: gReActualcond starts as Nothing, so the
            ' fourth list needs a ticked item for this TrimEnd to succeed.
            gReActualcond = gReActualcond.TrimEnd(",")
            gReTblNo = gCurrentFileNo

            'Added at 2018400099 to show default cursor -17/02/2018
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            ' Puts the formula bar and the cursor back to normal before this dialog goes away. The
            ' cursor is reset once more after Close.
            Globals.ThisAddIn.Application.DisplayFormulaBar = True
            ' Closes the dialog before the long-running work starts. The handler keeps running
            ' after Close returns. It still reads this form's checkboxes and radio buttons below,
            ' and the multi-option branches still bind DataGridView2 on this form.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault 'temp added

            ' Assigned again because EmptyGlobalVariables has run since the first assignment. The
            ' audit copies in the branches read GFName after this point.
            GFName = "CompareNColumn_FourFiles" '21-6-2013
            ' This If/ElseIf chain handles exactly one ticked option: each test needs its own box
            ' ticked and the other six clear. Ticking only Chk_OnlyInThird takes the fourth
            ' ElseIf. Ticking Chk_MatchBothTable and Chk_OnlyInPrimary together matches none of
            ' the tests and falls to the Else, which runs each ticked option separately.
            If Chk_MatchBothTable.Checked = True And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInSecondary.Checked = False And Chk_OnlyInThird.Checked = False And Chk_OnlyInFourth.Checked = False And Chk_AllInPrimary.Checked = False And Chk_AllInBoth.Checked = False Then
                ' StableFlds is filled only by the all-in-both options. Every other option clears
                ' it, so a list from an earlier run does not remain.
                GlobalVariable1.StableFlds = Nothing
                Try
                    ' Adds "$" once to each of the three sheet names, giving the Sheet$ form used
                    ' for worksheet tables in Excel OLE DB queries. Because the test is Contains,
                    ' a name already holding "$" anywhere is left as it is: "Data" becomes
                    ' "Data$", and a second pass keeps "Data$". If a name is Nothing, Contains
                    ' throws, the empty catch swallows the exception, and setabname keeps its
                    ' previous value.
                    If SecFld.Contains("$") = True Then
                        SecFld = SecFld
                    Else
                        SecFld = SecFld + "$"
                    End If
                    If ThdFld.Contains("$") = True Then
                        ThdFld = ThdFld
                    Else
                        ThdFld = ThdFld + "$"
                    End If

                    If FourthFld.Contains("$") = True Then
                        FourthFld = FourthFld
                    Else
                        FourthFld = FourthFld + "$"
                    End If

                    ' Builds a FROM-style list of the other three sheets with the aliases that the
                    ' select list uses. Sheets "B", "C" and "D" give "[B$] sf, [C$] tf, [D$] ff".
                    ' The primary sheet and its pf alias are not part of this text.
                    GlobalVariable1.setabname = "[" + SecFld + "] sf" + ", " + "[" + ThdFld + "] tf" + ", " + "[" + FourthFld + "] ff"
                Catch ex As Exception
                End Try

                Try
                    ' Sets the label for the fully matched option. The audit-log copy below takes
                    ' ALgReintFld from GlobalVariable1.gReintFld.
                    gReintFld = "Records From Both the Files" '31-07-2013

                    ' PrimaryVal takes the primary fragment, so the select list below starts with
                    ' the pf columns.
                    PrimaryVal = gReMinVal
                    ' The full select list joins the field lists with commas, primary first. With
                    ' one field ticked in each list it reads "pf.[A] as [p_A],sf.[B] as
                    ' [s_B],tf.[C] as [t_C],ff.[D] as [f_D]". Every fully matched
                    ' branch and every only-in-fourth branch append gReActualcond; all other
                    ' branches stop after SecFldToDisplay.
                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay & "," & gReActualcond

                    ' Clears the audit-log variables and then copies the run's settings into them.
                    ' The copy follows the assignments to gReintFld and gReIncrVal above.
                    ' AddToAuditLog is called only once the result is known, with the row count of
                    ' the first result table.
                    GlobalVariable1.EmptyAuditLogVariables()
                    ALgRechkFunc = GlobalVariable1.GFName
                    ALgRetypofFunc = GlobalVariable1.GFName
                    ALgReFirstFld = GlobalVariable1.gReFirstFld
                    ALgReSecFld = GlobalVariable1.gReSecFld
                    ALgReMinVal = GlobalVariable1.gReMinVal
                    ALgReMaxVal = GlobalVariable1.gReMaxVal
                    ALgReIncrVal = GlobalVariable1.gReIncrVal
                    ALgRePeriodType = GlobalVariable1.gRePeriodType
                    ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                    ALgReActualcond = GlobalVariable1.gReActualcond
                    ALgReRngFrom = GlobalVariable1.gReRngFrom
                    ALgReRngTo = GlobalVariable1.gReRngTo
                    ALgReintFld = GlobalVariable1.gReintFld

                    ' In template mode, when eCTemp is "Yes" in any letter case, nothing is
                    ' queried or shown. The option is only recorded through AddTo_TemplateLog,
                    ' after gReReRunStatus and temp_GFunName are set for it.
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "Relate- 3_WayMatching"
                        AddTo_TemplateLog(1)
                    Else
                        ' The result window is created before the query runs and is disposed only
                        ' after it has been shown and closed.
                        Dim obj As New FrmNavigate
                        ' The doubled quotes put quotation marks inside the text, so the progress
                        ' window reads Loading Results..."Fully Matched".
                        processThread.Show(("Loading Results...""Fully Matched"""))
                        ' FrmResultsEarlyBinding reports success as a Boolean. On False, the Else
                        ' line shows WINCER_Err_Msg, ends the progress display, turns alerts and
                        ' screen updating back on and leaves the handler.
                        If FrmResultsEarlyBinding() Then
                            ' An empty result ends the run here with a message, before any audit
                            ' entry is written and before the result window is shown. The Return
                            ' skips the cursor reset at the end, but the Finally still restores
                            ' alerts and screen updating.
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return

                            End If
                        Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : Globals.ThisAddIn.Application.DisplayAlerts = True : Globals.ThisAddIn.Application.ScreenUpdating = True : Return : End If

                        ' Reached only when binding succeeded and returned rows, since both other
                        ' outcomes returned above.
                        EndProgressBar()
                        ' Writes the audit entry with the number of rows found, read from
                        ' GlobalVariable1.cDs.
                        AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                        ' DoubleBuffered is the extension from SolroTix.ExtensionMethods. It has to
                        ' be set before ShowDialog, because nothing after that call runs until the
                        ' window is closed.
                        obj.DataGridView1.DoubleBuffered(True)
                        ' Shown modally, so this handler waits here until the user closes the
                        ' results window. Only then are the window and the progress display
                        ' cleaned up.
                        obj.ShowDialog()
                        ' Disposed right after the modal window closes, because closing a form
                        ' shown with ShowDialog does not dispose it.
                        obj.Dispose()
                        obj = Nothing
                        EndProgressBar()
                        ' Me.Cursor is this form's own cursor. Excel's cursor is reset separately
                        ' through Globals.ThisAddIn.Application.Cursor.
                        Me.Cursor = System.Windows.Forms.Cursors.Default

                    End If
                Catch ex As Exception
                    'Added at 2018400099 to show default cursor - 17/02/2018
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    ' Any failure in this option lands here, including a missing result table. The
                    ' progress display is ended, the dialog closed, Excel restored and the handler
                    ' left. Two boxes follow: first the exception text, then WINCER_Err_Msg.
                    EndProgressBar()
                    Me.Close()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End Try
            ElseIf Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = True And Chk_OnlyInSecondary.Checked = False And Chk_OnlyInThird.Checked = False And Chk_OnlyInFourth.Checked = False And Chk_AllInPrimary.Checked = False And Chk_AllInBoth.Checked = False Then
                ' Only the primary-only option is ticked. From here on, the single-option branches
                ' set setabname to the secondary sheet name alone and pass the third and fourth
                ' sheets in ThdTable and FourthTable, instead of the aliased list used for the
                ' fully matched case.
                GlobalVariable1.StableFlds = Nothing
                Try
                    If SecFld.Contains("$") = True Then
                        SecFld = SecFld
                    Else
                        SecFld = SecFld + "$"
                    End If
                    If ThdFld.Contains("$") = True Then
                        ThdFld = ThdFld
                    Else
                        ThdFld = ThdFld + "$"
                    End If

                    If FourthFld.Contains("$") = True Then
                        FourthFld = FourthFld
                    Else
                        FourthFld = FourthFld + "$"
                    End If

                    ' Holds the secondary name with its "$" but without brackets or alias, for
                    ' example "B$". The two lines after it store the third and fourth names the
                    ' same way.
                    GlobalVariable1.setabname = SecFld
                    GlobalVariable1.ThdTable = ThdFld
                    GlobalVariable1.FourthTable = FourthFld
                Catch ex As Exception
                End Try
                Try

                    ' This label differs from the all-in-primary option's: "All Primary Files"
                    ' here, "All Records in Primary" there.
                    gReintFld = "All Primary Files" '31-07-2013

                    PrimaryVal = gReMinVal
                    ' Stops after the third list, so the fourth file's f_ columns are not part of
                    ' this option's select list.
                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                    GlobalVariable1.EmptyAuditLogVariables()
                    ALgRechkFunc = GlobalVariable1.GFName
                    ALgRetypofFunc = GlobalVariable1.GFName
                    ALgReFirstFld = GlobalVariable1.gReFirstFld
                    ALgReSecFld = GlobalVariable1.gReSecFld
                    ALgReMinVal = GlobalVariable1.gReMinVal
                    ALgReMaxVal = GlobalVariable1.gReMaxVal
                    ALgReIncrVal = GlobalVariable1.gReIncrVal
                    ALgRePeriodType = GlobalVariable1.gRePeriodType
                    ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                    ALgReActualcond = GlobalVariable1.gReActualcond
                    ALgReRngFrom = GlobalVariable1.gReRngFrom
                    ALgReRngTo = GlobalVariable1.gReRngTo
                    ALgReintFld = GlobalVariable1.gReintFld

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "Relate- 3_WayMatching" 'changed as on 08012018
                        AddTo_TemplateLog(1)
                    Else
                        Dim obj As New FrmNavigate()
                        ' The progress text reads Loading Results..."Only In First Sheet".
                        processThread.Show(("Loading Results...""Only In First Sheet"""))

                        ' Same outcomes as the fully matched branch: an empty result or a failed
                        ' binding both leave the handler before the audit entry is written.
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return

                            End If
                        Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : Globals.ThisAddIn.Application.DisplayAlerts = True : Globals.ThisAddIn.Application.ScreenUpdating = True : Return : End If
                        EndProgressBar()
                        ' The audit entry records this option's row count, so the count always
                        ' comes from the result the user is about to see.
                        AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                        obj.DataGridView1.DoubleBuffered(True)
                        ' The handler pauses here until the user closes the results window.
                        obj.ShowDialog()
                        obj.Dispose()
                        obj = Nothing
                        EndProgressBar()
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                    End If
                Catch ex As Exception
                    'Added at 2018400099 to show default cursor - 17/02/2018
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Me.Close()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End Try
            ElseIf Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInSecondary.Checked = True And Chk_OnlyInThird.Checked = False And Chk_OnlyInFourth.Checked = False And Chk_AllInPrimary.Checked = False And Chk_AllInBoth.Checked = False Then
                ' Only the secondary-only option is ticked. Apart from its label and progress
                ' text, it prepares the same shared values as the primary-only branch above.
                GlobalVariable1.StableFlds = Nothing

                Try
                    If SecFld.Contains("$") = True Then
                        SecFld = SecFld
                    Else
                        SecFld = SecFld + "$"
                    End If
                    If ThdFld.Contains("$") = True Then
                        ThdFld = ThdFld
                    Else
                        ThdFld = ThdFld + "$"
                    End If

                    If FourthFld.Contains("$") = True Then
                        FourthFld = FourthFld
                    Else
                        FourthFld = FourthFld + "$"
                    End If

                    ' setabname carries only the secondary sheet name here, as in the primary-only
                    ' branch.
                    GlobalVariable1.setabname = SecFld
                    GlobalVariable1.ThdTable = ThdFld
                    GlobalVariable1.FourthTable = FourthFld
                Catch ex As Exception
                End Try
                Try

                    ' Sets the label stored for this option in the audit log.
                    gReintFld = "All Secondary Files" '31-07-2013

                    PrimaryVal = gReMinVal
                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                    GlobalVariable1.EmptyAuditLogVariables()
                    ALgRechkFunc = GlobalVariable1.GFName
                    ALgRetypofFunc = GlobalVariable1.GFName
                    ALgReFirstFld = GlobalVariable1.gReFirstFld
                    ALgReSecFld = GlobalVariable1.gReSecFld
                    ALgReMinVal = GlobalVariable1.gReMinVal
                    ALgReMaxVal = GlobalVariable1.gReMaxVal
                    ALgReIncrVal = GlobalVariable1.gReIncrVal
                    ALgRePeriodType = GlobalVariable1.gRePeriodType
                    ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                    ALgReActualcond = GlobalVariable1.gReActualcond
                    ALgReRngFrom = GlobalVariable1.gReRngFrom
                    ALgReRngTo = GlobalVariable1.gReRngTo
                    ALgReintFld = GlobalVariable1.gReintFld

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "Relate- 3_WayMatching" 'changed as on 08012018
                        AddTo_TemplateLog(1)
                    Else
                        Dim obj As New FrmNavigate
                        ' The progress text reads Loading Results..."Only In Second Sheet".
                        processThread.Show(("Loading Results...""Only In Second Sheet"""))
                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return

                            End If
                        Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : Globals.ThisAddIn.Application.DisplayAlerts = True : Globals.ThisAddIn.Application.ScreenUpdating = True : Return : End If


                        EndProgressBar()
                        ' Reached only with at least one result row, so the audit log never
                        ' records an empty secondary-only run.
                        AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                        obj.DataGridView1.DoubleBuffered(True)
                        obj.ShowDialog()
                        obj.Dispose()
                        obj = Nothing
                        EndProgressBar()
                        Me.Cursor = System.Windows.Forms.Cursors.Default

                    End If
                Catch ex As Exception
                    'Added at 2018400099 to show default cursor - 17/02/2018
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    ' Failures end the run the same way as in the other single-option branches:
                    ' the dialog closes, Excel is restored and two message boxes follow.
                    EndProgressBar()
                    Me.Close()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End Try
            ElseIf Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInSecondary.Checked = False And Chk_OnlyInThird.Checked = True And Chk_OnlyInFourth.Checked = False And Chk_AllInPrimary.Checked = False And Chk_AllInBoth.Checked = False Then
                ' Only the third-only option is ticked. Besides the shared values, this option
                ' clears ThdTableFlds and rebuilds it from the third list.
                GlobalVariable1.StableFlds = Nothing
                ' ThdTableFlds is built by appending in the loop below, so it is cleared first.
                ' Because Nothing & "text" yields "text", the first item needs no special case.
                GlobalVariable1.ThdTableFlds = Nothing
                Try
                    If SecFld.Contains("$") = True Then
                        SecFld = SecFld
                    Else
                        SecFld = SecFld + "$"
                    End If
                    If ThdFld.Contains("$") = True Then
                        ThdFld = ThdFld
                    Else
                        ThdFld = ThdFld + "$"
                    End If

                    If FourthFld.Contains("$") = True Then
                        FourthFld = FourthFld
                    Else
                        FourthFld = FourthFld + "$"
                    End If

                    GlobalVariable1.setabname = SecFld
                    GlobalVariable1.ThdTable = ThdFld
                    GlobalVariable1.FourthTable = FourthFld
                    ' Repeats the third-list text already held in SecFldToDisplay, this time into
                    ' ThdTableFlds: ticking "Qty" gives "tf.[Qty] as [t_Qty]". Both strings come
                    ' from the same checked items in the same order.
                    For t = 0 To Lst_SF_3_ThdFld.CheckedItems.Count - 1 ''To display selected fields from third table
                        GlobalVariable1.ThdTableFlds = GlobalVariable1.ThdTableFlds & "tf." & "[" & Lst_SF_3_ThdFld.CheckedItems(t).ToString & "]" & " as " & "[t_" & Lst_SF_3_ThdFld.CheckedItems(t).ToString & "],"
                    Next
                    GlobalVariable1.ThdTableFlds = GlobalVariable1.ThdTableFlds.TrimEnd(",")
                Catch ex As Exception
                End Try
                Try

                    ' Sets the label stored in the audit log for the third-only option.
                    gReintFld = "All Third Files" '31-07-2013

                    PrimaryVal = gReMinVal
                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                    GlobalVariable1.EmptyAuditLogVariables()
                    ALgRechkFunc = GlobalVariable1.GFName
                    ALgRetypofFunc = GlobalVariable1.GFName
                    ALgReFirstFld = GlobalVariable1.gReFirstFld
                    ALgReSecFld = GlobalVariable1.gReSecFld
                    ALgReMinVal = GlobalVariable1.gReMinVal
                    ALgReMaxVal = GlobalVariable1.gReMaxVal
                    ALgReIncrVal = GlobalVariable1.gReIncrVal
                    ALgRePeriodType = GlobalVariable1.gRePeriodType
                    ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                    ALgReActualcond = GlobalVariable1.gReActualcond
                    ALgReRngFrom = GlobalVariable1.gReRngFrom
                    ALgReRngTo = GlobalVariable1.gReRngTo
                    ALgReintFld = GlobalVariable1.gReintFld

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "Relate- 3_WayMatching" 'changed as on 08012018
                        AddTo_TemplateLog(1)
                    Else
                        Dim obj As New FrmNavigate()
                        ' The progress text reads Loading Results..."Only In Third Sheet".
                        processThread.Show(("Loading Results...""Only In Third Sheet"""))

                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return

                            End If
                        Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : Globals.ThisAddIn.Application.DisplayAlerts = True : Globals.ThisAddIn.Application.ScreenUpdating = True : Return : End If

                        EndProgressBar()
                        AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                        obj.DataGridView1.DoubleBuffered(True)
                        obj.ShowDialog()
                        obj.Dispose()
                        obj = Nothing
                        EndProgressBar()
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                    End If
                Catch ex As Exception
                    'Added at 2018400099 to show default cursor - 17/02/2018
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Me.Close()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End Try
            ElseIf Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInSecondary.Checked = False And Chk_OnlyInThird.Checked = False And Chk_OnlyInFourth.Checked = True And Chk_AllInPrimary.Checked = False And Chk_AllInBoth.Checked = False Then
                ' Only the fourth-only option is ticked. It fills FourthTableFlds from the fourth
                ' list and, like the fully matched option, ends its select list with the fourth
                ' file's columns.
                GlobalVariable1.StableFlds = Nothing
                ' ThdTableFlds is cleared here as in the third-only option. This option fills
                ' FourthTableFlds instead.
                GlobalVariable1.ThdTableFlds = Nothing

                Try
                    If SecFld.Contains("$") = True Then
                        SecFld = SecFld
                    Else
                        SecFld = SecFld + "$"
                    End If
                    If ThdFld.Contains("$") = True Then
                        ThdFld = ThdFld
                    Else
                        ThdFld = ThdFld + "$"
                    End If

                    If FourthFld.Contains("$") = True Then
                        FourthFld = FourthFld
                    Else
                        FourthFld = FourthFld + "$"
                    End If

                    GlobalVariable1.setabname = SecFld
                    GlobalVariable1.ThdTable = ThdFld
                    GlobalVariable1.FourthTable = FourthFld
                    ' Appends the fourth-list fields to FourthTableFlds with the ff alias. Ticking
                    ' "Qty" and "Cost" adds "ff.[Qty] as [f_Qty],ff.[Cost] as [f_Cost],", and the
                    ' trailing comma is trimmed on the next statement.
                    For f = 0 To Lst_SF_3_FourthFld.CheckedItems.Count - 1 ''To display selected fields from fourth table
                        GlobalVariable1.FourthTableFlds = GlobalVariable1.FourthTableFlds & "ff." & "[" & Lst_SF_3_FourthFld.CheckedItems(f).ToString & "]" & " as " & "[f_" & Lst_SF_3_FourthFld.CheckedItems(f).ToString & "],"
                    Next
                    GlobalVariable1.FourthTableFlds = GlobalVariable1.FourthTableFlds.TrimEnd(",")
                Catch ex As Exception
                End Try
                Try

                    ' Sets the label stored in the audit log for the fourth-only option.
                    gReintFld = "All Fourth Files" '31-07-2013

                    PrimaryVal = gReMinVal
                    ' Ends with gReActualcond, so the fourth file's f_ columns appear in the
                    ' result alongside the p_, s_ and t_ columns.
                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay & "," & gReActualcond

                    GlobalVariable1.EmptyAuditLogVariables()
                    ALgRechkFunc = GlobalVariable1.GFName
                    ALgRetypofFunc = GlobalVariable1.GFName
                    ALgReFirstFld = GlobalVariable1.gReFirstFld
                    ALgReSecFld = GlobalVariable1.gReSecFld
                    ALgReMinVal = GlobalVariable1.gReMinVal
                    ALgReMaxVal = GlobalVariable1.gReMaxVal
                    ALgReIncrVal = GlobalVariable1.gReIncrVal
                    ALgRePeriodType = GlobalVariable1.gRePeriodType
                    ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                    ALgReActualcond = GlobalVariable1.gReActualcond
                    ALgReRngFrom = GlobalVariable1.gReRngFrom
                    ALgReRngTo = GlobalVariable1.gReRngTo
                    ALgReintFld = GlobalVariable1.gReintFld

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "Relate- 3_WayMatching" 'changed as on 08012018
                        AddTo_TemplateLog(1)
                    Else
                        Dim obj As New FrmNavigate()
                        ' The progress text reads Loading Results..."Only In Fourth Sheet".
                        processThread.Show(("Loading Results...""Only In Fourth Sheet"""))

                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return

                            End If
                        Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : Globals.ThisAddIn.Application.DisplayAlerts = True : Globals.ThisAddIn.Application.ScreenUpdating = True : Return : End If

                        EndProgressBar()
                        AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                        obj.DataGridView1.DoubleBuffered(True)
                        obj.ShowDialog()
                        obj.Dispose()
                        obj = Nothing
                        EndProgressBar()
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                    End If
                Catch ex As Exception
                    'Added at 2018400099 to show default cursor - 17/02/2018
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Me.Close()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End Try
            ElseIf Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInSecondary.Checked = False And Chk_OnlyInThird.Checked = False And Chk_OnlyInFourth.Checked = False And Chk_AllInPrimary.Checked = True And Chk_AllInBoth.Checked = False Then
                ' Only the all-in-primary option is ticked. Its shared values match the
                ' primary-only option; in this handler only the label and the progress text tell
                ' the two apart.
                GlobalVariable1.StableFlds = Nothing

                Try
                    If SecFld.Contains("$") = True Then
                        SecFld = SecFld
                    Else
                        SecFld = SecFld + "$"
                    End If
                    If ThdFld.Contains("$") = True Then
                        ThdFld = ThdFld
                    Else
                        ThdFld = ThdFld + "$"
                    End If

                    If FourthFld.Contains("$") = True Then
                        FourthFld = FourthFld
                    Else
                        FourthFld = FourthFld + "$"
                    End If

                    ' Same plain sheet names as the primary-only branch: the secondary in
                    ' setabname, the third and fourth in their own variables.
                    GlobalVariable1.setabname = SecFld
                    GlobalVariable1.ThdTable = ThdFld
                    GlobalVariable1.FourthTable = FourthFld
                Catch ex As Exception
                End Try
                Try

                    ' The label is "All Records in Primary", against "All Primary Files" for the
                    ' primary-only option. The audit log is where these labels end up.
                    gReintFld = "All Records in Primary" '31-07-2013

                    PrimaryVal = gReMinVal
                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                    GlobalVariable1.EmptyAuditLogVariables()
                    ALgRechkFunc = GlobalVariable1.GFName
                    ALgRetypofFunc = GlobalVariable1.GFName
                    ALgReFirstFld = GlobalVariable1.gReFirstFld
                    ALgReSecFld = GlobalVariable1.gReSecFld
                    ALgReMinVal = GlobalVariable1.gReMinVal
                    ALgReMaxVal = GlobalVariable1.gReMaxVal
                    ALgReIncrVal = GlobalVariable1.gReIncrVal
                    ALgRePeriodType = GlobalVariable1.gRePeriodType
                    ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                    ALgReActualcond = GlobalVariable1.gReActualcond
                    ALgReRngFrom = GlobalVariable1.gReRngFrom
                    ALgReRngTo = GlobalVariable1.gReRngTo
                    ALgReintFld = GlobalVariable1.gReintFld

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "Relate- 3_WayMatching" 'changed as on 08012018
                        AddTo_TemplateLog(1)
                    Else
                        Dim obj As New FrmNavigate()
                        ' The progress text reads Loading Results..."All In Primary".
                        processThread.Show(("Loading Results...""All In Primary"""))

                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return

                            End If
                        Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : Globals.ThisAddIn.Application.DisplayAlerts = True : Globals.ThisAddIn.Application.ScreenUpdating = True : Return : End If
                        EndProgressBar()
                        AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                        obj.DataGridView1.DoubleBuffered(True)
                        obj.ShowDialog()
                        obj.Dispose()
                        obj = Nothing
                        EndProgressBar()
                        Me.Cursor = System.Windows.Forms.Cursors.Default

                    End If
                Catch ex As Exception
                    'Added at 2018400099 to show default cursor - 17/02/2018
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Me.Close()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End Try
            ElseIf Chk_MatchBothTable.Checked = False And Chk_OnlyInPrimary.Checked = False And Chk_OnlyInThird.Checked = False And Chk_OnlyInSecondary.Checked = False And Chk_OnlyInFourth.Checked = False And Chk_AllInPrimary.Checked = False And Chk_AllInBoth.Checked = True Then
                ' Only the all-in-both option is ticked. It is the only option that fills
                ' StableFlds, which it builds from the primary list.
                GlobalVariable1.StableFlds = Nothing

                Try
                    If SecFld.Contains("$") = True Then
                        SecFld = SecFld
                    Else
                        SecFld = SecFld + "$"
                    End If
                    If ThdFld.Contains("$") = True Then
                        ThdFld = ThdFld
                    Else
                        ThdFld = ThdFld + "$"
                    End If

                    If FourthFld.Contains("$") = True Then
                        FourthFld = FourthFld
                    Else
                        FourthFld = FourthFld + "$"
                    End If

                    GlobalVariable1.setabname = SecFld
                    GlobalVariable1.ThdTable = ThdFld
                    GlobalVariable1.FourthTable = FourthFld
                    ' Collects the ticked primary fields as bare bracketed names, with no alias
                    ' and no prefix: "Amt" and "Date" give "[Amt],[Date],".
                    For p = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1 ''To display selected fields from primary table
                        GlobalVariable1.StableFlds = GlobalVariable1.StableFlds & "[" & Lst_SF_3_PriFld.CheckedItems(p).ToString & "],"
                    Next
                    ' Drops the trailing comma, so the example becomes "[Amt],[Date]". If the
                    ' primary list has no ticked item, StableFlds stays Nothing, TrimEnd throws,
                    ' and the empty catch leaves it as Nothing.
                    GlobalVariable1.StableFlds = GlobalVariable1.StableFlds.TrimEnd(",")
                Catch ex As Exception
                End Try
                Try


                    ' Sets the label stored in the audit log for the all-in-both option.
                    gReintFld = "All Records in Both Files" '31-07-2013

                    PrimaryVal = gReMinVal
                    gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                    GlobalVariable1.EmptyAuditLogVariables()
                    ALgRechkFunc = GlobalVariable1.GFName
                    ALgRetypofFunc = GlobalVariable1.GFName
                    ALgReFirstFld = GlobalVariable1.gReFirstFld
                    ALgReSecFld = GlobalVariable1.gReSecFld
                    ALgReMinVal = GlobalVariable1.gReMinVal
                    ALgReMaxVal = GlobalVariable1.gReMaxVal
                    ALgReIncrVal = GlobalVariable1.gReIncrVal
                    ALgRePeriodType = GlobalVariable1.gRePeriodType
                    ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                    ALgReActualcond = GlobalVariable1.gReActualcond
                    ALgReRngFrom = GlobalVariable1.gReRngFrom
                    ALgReRngTo = GlobalVariable1.gReRngTo
                    ALgReintFld = GlobalVariable1.gReintFld

                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "Relate- 3_WayMatching" 'changed as on 08012018
                        AddTo_TemplateLog(1)
                    Else
                        Dim obj As New FrmNavigate()
                        ' The progress text reads Loading Results..."All In Both Sheets".
                        processThread.Show(("Loading Results...""All In Both Sheets"""))

                        If FrmResultsEarlyBinding() Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return

                            End If
                        Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : Globals.ThisAddIn.Application.DisplayAlerts = True : Globals.ThisAddIn.Application.ScreenUpdating = True : Return : End If

                        EndProgressBar()
                        AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                        obj.DataGridView1.DoubleBuffered(True)
                        obj.ShowDialog()
                        obj.Dispose()
                        obj = Nothing
                        EndProgressBar()
                        Me.Cursor = System.Windows.Forms.Cursors.Default
                    End If
                Catch ex As Exception
                    'Added at 2018400099 to show default cursor - 17/02/2018
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    EndProgressBar()
                    Me.Close()
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return
                End Try

            Else
                ' The Else is reached only with two or more options ticked: zero was turned away
                ' during validation, and exactly one took a branch above. Each ticked option then
                ' runs on its own and writes its result to a workbook. This block handles the
                ' existing-workbook choice, and the block after it handles the new-workbook
                ' choice.
                If Rb_ExistingWorkbook.Checked = True Then
                    ' These are separate Ifs, not an ElseIf chain, so every ticked option runs, in
                    ' the fixed order matched, primary-only, secondary-only, third-only,
                    ' fourth-only, all-in-primary, all-in-both. They share SecFld, ThdFld and
                    ' FourthFld, so the "$" test leaves a name already given its "$" by an earlier
                    ' option unchanged.
                    If Chk_MatchBothTable.Checked = True Then
                        GlobalVariable1.StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") = True Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld + "$"
                            End If
                            If ThdFld.Contains("$") = True Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld + "$"
                            End If

                            If FourthFld.Contains("$") = True Then
                                FourthFld = FourthFld
                            Else
                                FourthFld = FourthFld + "$"
                            End If

                            ' Same aliased FROM list as the single-option fully matched case, for
                            ' example "[B$] sf, [C$] tf, [D$] ff".
                            GlobalVariable1.setabname = "[" + SecFld + "] sf" + ", " + "[" + ThdFld + "] tf" + ", " + "[" + FourthFld + "] ff"
                        Catch ex As Exception
                        End Try

                        Try
                            gReintFld = "Records From Both the Files" '31-07-2013
                            ' Way_ShtName gives this option's output its own name before
                            ' Load_Excel runs. It is "All_Matched_Records" here, then
                            ' "Only_In_Primary", "Only_In_Secondary", "Only_In_Third",
                            ' "Only_In_Fourth", "All_In_Primary" and "All_Records" for the later
                            ' options.
                            Way_ShtName = "All_Matched_Records"
                            PrimaryVal = gReMinVal
                            ' As in the single-option fully matched branch, this select list
                            ' ends with the fourth list.
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay & "," & gReActualcond

                            GlobalVariable1.EmptyAuditLogVariables()
                            ALgRechkFunc = GlobalVariable1.GFName
                            ALgRetypofFunc = GlobalVariable1.GFName
                            ALgReFirstFld = GlobalVariable1.gReFirstFld
                            ALgReSecFld = GlobalVariable1.gReSecFld
                            ALgReMinVal = GlobalVariable1.gReMinVal
                            ALgReMaxVal = GlobalVariable1.gReMaxVal
                            ALgReIncrVal = GlobalVariable1.gReIncrVal
                            ALgRePeriodType = GlobalVariable1.gRePeriodType
                            ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                            ALgReActualcond = GlobalVariable1.gReActualcond
                            ALgReRngFrom = GlobalVariable1.gReRngFrom
                            ALgReRngTo = GlobalVariable1.gReRngTo
                            ALgReintFld = GlobalVariable1.gReintFld

                            'Added as per user requirement at 2018400167 - 19/02/2018
                            If eCTemp = "Yes" Then
                                ' In template mode, each ticked option is recorded through its own
                                ' AddTo_TemplateLog call, so three ticked options give three calls
                                ' and no queries.
                                gReReRunStatus = False
                                temp_GFunName = "Relate- 3_WayMatching" 'changed as on 08012018
                                AddTo_TemplateLog(1)
                            Else
                                Dim obj As New FrmNavigate()
                                processThread.Show(("Loading Results...""Fully Matched"""))
                                ' Unlike the single-option path, neither outcome returns here. An
                                ' empty result only ends the progress display, and a failed
                                ' binding only shows WINCER_Err_Msg; the code below runs in both
                                ' cases.
                                If FrmResultsEarlyBinding() Then
                                    ' With zero rows the option still goes on to the audit entry,
                                    ' the grid binding and Load_Excel.
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    End If
                                Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : End If
                                EndProgressBar()
                                ' If a failed binding left cDs without a table, this Tables(0)
                                ' read throws. The catch of this option then ends the whole run,
                                ' and any options not yet processed are skipped.
                                AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                ' ResultDataGridViewSettings runs before DataSource is set, once
                                ' for each ticked option.
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    ' Binds the grid to the default view of the first result
                                    ' table. Each option rebinds the same DataGridView2, replacing
                                    ' the previous option's rows.
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        ' On the retry path, every existing column's FillWeight is
                                        ' set to 1 before binding again. The DataGridView control
                                        ' refuses a FillWeight total above 65535, and at the
                                        ' default weight of 100 the 656th column passes that
                                        ' total.
                                        For Each column As Object In DataGridView2.Columns
                                            column.fillweight = 1
                                        Next
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        ' The failure goes to the console and to a message box,
                                        ' and then the run stops.
                                        Console.WriteLine(ex1.Message)
                                        EndProgressBar()
                                        MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Try
                                            ' Closing the form has its own Try, so a failure there
                                            ' cannot stop GC.Collect and the Return that follow.
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        ' This Return leaves the whole handler, so Load_Excel is
                                        ' not called for this option and no later option runs. The
                                        ' outer Finally still restores alerts and screen updating.
                                        Return
                                    End Try
                                End Try
                                ' Load_Excel runs after the grid is bound, even when the result
                                ' has no rows, with Way_ShtName already set for this option.
                                Load_Excel()
                                obj.Dispose()
                                obj = Nothing
                                EndProgressBar()
                                ' Resets this form's cursor. The next option, if ticked, starts
                                ' again from its own "$" checks.
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                            End If
                        Catch ex As Exception
                            'Added at 2018400099 to show default cursor - 17/02/2018
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            ' A failure in one option ends the whole run, and the later ticked
                            ' options are not processed.
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End Try
                    End If

                    ' Second option in the sequence. By now SecFld, ThdFld and FourthFld may
                    ' already end in "$" from the matched option, and setabname changes back from
                    ' the aliased list to the plain secondary name.
                    If Chk_OnlyInPrimary.Checked = True Then
                        GlobalVariable1.StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") = True Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld + "$"
                            End If
                            If ThdFld.Contains("$") = True Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld + "$"
                            End If

                            If FourthFld.Contains("$") = True Then
                                FourthFld = FourthFld
                            Else
                                FourthFld = FourthFld + "$"
                            End If

                            GlobalVariable1.setabname = SecFld
                            GlobalVariable1.ThdTable = ThdFld
                            GlobalVariable1.FourthTable = FourthFld
                        Catch ex As Exception
                        End Try
                        Try

                            gReintFld = "All Primary Files" '31-07-2013
                            ' Only_In_Primary names this option's output. The label stays "All
                            ' Primary Files", as in the single-option branch.
                            Way_ShtName = "Only_In_Primary"
                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                            GlobalVariable1.EmptyAuditLogVariables()
                            ALgRechkFunc = GlobalVariable1.GFName
                            ALgRetypofFunc = GlobalVariable1.GFName
                            ALgReFirstFld = GlobalVariable1.gReFirstFld
                            ALgReSecFld = GlobalVariable1.gReSecFld
                            ALgReMinVal = GlobalVariable1.gReMinVal
                            ALgReMaxVal = GlobalVariable1.gReMaxVal
                            ALgReIncrVal = GlobalVariable1.gReIncrVal
                            ALgRePeriodType = GlobalVariable1.gRePeriodType
                            ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                            ALgReActualcond = GlobalVariable1.gReActualcond
                            ALgReRngFrom = GlobalVariable1.gReRngFrom
                            ALgReRngTo = GlobalVariable1.gReRngTo
                            ALgReintFld = GlobalVariable1.gReintFld

                            'Added as per user requirement at 2018400167 - 19/02/2018
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Relate- 3_WayMatching" 'changed as on 08012018
                                AddTo_TemplateLog(1)
                            Else
                                Dim obj As New FrmNavigate()
                                ' Uses the same progress text as the single-option primary branch,
                                ' Loading Results..."Only In First Sheet".
                                processThread.Show(("Loading Results...""Only In First Sheet"""))
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    End If
                                Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : End If
                                EndProgressBar()
                                ' The audit entry is written for each option with that option's
                                ' row count, so two ticked options give two entries.
                                AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    ' Rebinding replaces whatever rows the matched option left in
                                    ' the grid.
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        For Each column As Object In DataGridView2.Columns
                                            column.fillweight = 1
                                        Next
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        Console.WriteLine(ex.Message)
                                        EndProgressBar()
                                        MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Try
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        Return
                                    End Try
                                End Try
                                ' Reached for this option only if binding succeeded on the first
                                ' try or on the retry.
                                Load_Excel()
                                obj.Dispose()
                                obj = Nothing
                                EndProgressBar()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                            End If
                        Catch ex As Exception
                            'Added at 2018400099 to show default cursor - 17/02/2018
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End Try
                    End If
                    ' Third in the sequence. It runs after the matched and primary-only options if
                    ' those were ticked, and prepares the same values as the single-option
                    ' secondary branch.
                    If Chk_OnlyInSecondary.Checked = True Then
                        GlobalVariable1.StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") = True Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld + "$"
                            End If
                            If ThdFld.Contains("$") = True Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld + "$"
                            End If

                            If FourthFld.Contains("$") = True Then
                                FourthFld = FourthFld
                            Else
                                FourthFld = FourthFld + "$"
                            End If

                            GlobalVariable1.setabname = SecFld
                            GlobalVariable1.ThdTable = ThdFld
                            GlobalVariable1.FourthTable = FourthFld
                        Catch ex As Exception
                        End Try
                        Try

                            gReintFld = "All Secondary Files" '31-07-2013
                            ' Only_In_Secondary names this option's output for Load_Excel.
                            Way_ShtName = "Only_In_Secondary"
                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                            GlobalVariable1.EmptyAuditLogVariables()
                            ALgRechkFunc = GlobalVariable1.GFName
                            ALgRetypofFunc = GlobalVariable1.GFName
                            ALgReFirstFld = GlobalVariable1.gReFirstFld
                            ALgReSecFld = GlobalVariable1.gReSecFld
                            ALgReMinVal = GlobalVariable1.gReMinVal
                            ALgReMaxVal = GlobalVariable1.gReMaxVal
                            ALgReIncrVal = GlobalVariable1.gReIncrVal
                            ALgRePeriodType = GlobalVariable1.gRePeriodType
                            ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                            ALgReActualcond = GlobalVariable1.gReActualcond
                            ALgReRngFrom = GlobalVariable1.gReRngFrom
                            ALgReRngTo = GlobalVariable1.gReRngTo
                            ALgReintFld = GlobalVariable1.gReintFld

                            'Added as per user requirement at 2018400167 - 19/02/2018
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Relate- 3_WayMatching" 'changed as on 08012018
                                AddTo_TemplateLog(1)
                            Else
                                Dim obj As New FrmNavigate()
                                ' The progress text reads Loading Results..."Only In Second
                                ' Sheet".
                                processThread.Show(("Loading Results...""Only In Second Sheet"""))
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    End If
                                Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : End If
                                EndProgressBar()
                                AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    ' DataGridView2 now shows the secondary-only rows in place of
                                    ' any earlier option's rows.
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        For Each column As Object In DataGridView2.Columns
                                            column.fillweight = 1
                                        Next
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        Console.WriteLine(ex.Message)
                                        EndProgressBar()
                                        MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Try
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        Return
                                    End Try
                                End Try
                                ' With Way_ShtName now set to "Only_In_Secondary", Load_Excel runs
                                ' for the secondary-only result.
                                Load_Excel()
                                obj.Dispose()
                                obj = Nothing
                                EndProgressBar()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                            End If
                        Catch ex As Exception
                            'Added at 2018400099 to show default cursor - 17/02/2018
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End Try
                    End If
                    ' Fourth in the sequence. It rebuilds ThdTableFlds from the third list as the
                    ' single-option third branch does.
                    If Chk_OnlyInThird.Checked = True Then

                        GlobalVariable1.StableFlds = Nothing
                        ' Cleared before the loop below appends to it, so the text holds only the
                        ' current third-list fields.
                        GlobalVariable1.ThdTableFlds = Nothing
                        Try
                            If SecFld.Contains("$") = True Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld + "$"
                            End If
                            If ThdFld.Contains("$") = True Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld + "$"
                            End If

                            If FourthFld.Contains("$") = True Then
                                FourthFld = FourthFld
                            Else
                                FourthFld = FourthFld + "$"
                            End If

                            GlobalVariable1.setabname = SecFld
                            GlobalVariable1.ThdTable = ThdFld
                            GlobalVariable1.FourthTable = FourthFld
                            ' Produces the same "tf.[X] as [t_X]" pieces as SecFldToDisplay, in
                            ' the same order as the checked items.
                            For t = 0 To Lst_SF_3_ThdFld.CheckedItems.Count - 1 ''To display selected fields from third table
                                GlobalVariable1.ThdTableFlds = GlobalVariable1.ThdTableFlds & "tf." & "[" & Lst_SF_3_ThdFld.CheckedItems(t).ToString & "]" & " as " & "[t_" & Lst_SF_3_ThdFld.CheckedItems(t).ToString & "],"
                            Next
                            GlobalVariable1.ThdTableFlds = GlobalVariable1.ThdTableFlds.TrimEnd(",")
                        Catch ex As Exception
                        End Try
                        Try

                            gReintFld = "All Third Files" '31-07-2013
                            ' Only_In_Third names this option's output for Load_Excel.
                            Way_ShtName = "Only_In_Third"
                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                            GlobalVariable1.EmptyAuditLogVariables()
                            ALgRechkFunc = GlobalVariable1.GFName
                            ALgRetypofFunc = GlobalVariable1.GFName
                            ALgReFirstFld = GlobalVariable1.gReFirstFld
                            ALgReSecFld = GlobalVariable1.gReSecFld
                            ALgReMinVal = GlobalVariable1.gReMinVal
                            ALgReMaxVal = GlobalVariable1.gReMaxVal
                            ALgReIncrVal = GlobalVariable1.gReIncrVal
                            ALgRePeriodType = GlobalVariable1.gRePeriodType
                            ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                            ALgReActualcond = GlobalVariable1.gReActualcond
                            ALgReRngFrom = GlobalVariable1.gReRngFrom
                            ALgReRngTo = GlobalVariable1.gReRngTo
                            ALgReintFld = GlobalVariable1.gReintFld

                            'Added as per user requirement at 2018400167 - 19/02/2018
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Relate- 3_WayMatching" 'changed as on 08012018
                                AddTo_TemplateLog(1)
                            Else
                                Dim obj As New FrmNavigate()
                                ' The progress text reads Loading Results..."Only In Third Sheet".
                                processThread.Show(("Loading Results...""Only In Third Sheet"""))
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    End If
                                Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : End If
                                EndProgressBar()
                                AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        For Each column As Object In DataGridView2.Columns
                                            column.fillweight = 1
                                        Next
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        Console.WriteLine(ex.Message)
                                        EndProgressBar()
                                        MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Try
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        Return
                                    End Try
                                End Try
                                ' Runs Load_Excel for the third-only result under the name
                                ' Only_In_Third.
                                Load_Excel()
                                obj.Dispose()
                                obj = Nothing
                                EndProgressBar()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                            End If
                        Catch ex As Exception
                            'Added at 2018400099 to show default cursor - 17/02/2018
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End Try
                    End If
                    ' Fifth in the sequence. This option clears StableFlds and ThdTableFlds and
                    ' fills FourthTableFlds from the fourth list.
                    If Chk_OnlyInFourth.Checked = True Then
                        GlobalVariable1.StableFlds = Nothing
                        GlobalVariable1.ThdTableFlds = Nothing

                        Try
                            If SecFld.Contains("$") = True Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld + "$"
                            End If
                            If ThdFld.Contains("$") = True Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld + "$"
                            End If

                            If FourthFld.Contains("$") = True Then
                                FourthFld = FourthFld
                            Else
                                FourthFld = FourthFld + "$"
                            End If

                            GlobalVariable1.setabname = SecFld
                            GlobalVariable1.ThdTable = ThdFld
                            GlobalVariable1.FourthTable = FourthFld
                            ' Ticking "Qty" in the fourth list adds "ff.[Qty] as [f_Qty]," here,
                            ' and the trailing comma is trimmed after the loop.
                            For f = 0 To Lst_SF_3_FourthFld.CheckedItems.Count - 1 ''To display selected fields from fourth table
                                GlobalVariable1.FourthTableFlds = GlobalVariable1.FourthTableFlds & "ff." & "[" & Lst_SF_3_FourthFld.CheckedItems(f).ToString & "]" & " as " & "[f_" & Lst_SF_3_FourthFld.CheckedItems(f).ToString & "],"
                            Next
                            GlobalVariable1.FourthTableFlds = GlobalVariable1.FourthTableFlds.TrimEnd(",")
                        Catch ex As Exception
                        End Try
                        Try

                            gReintFld = "All Fourth Files" '31-07-2013
                            ' Only_In_Fourth names this option's output for Load_Excel.
                            Way_ShtName = "Only_In_Fourth"
                            PrimaryVal = gReMinVal
                            ' Besides the matched option, this is the only select list in the
                            ' multi-option run that ends with the fourth file's f_ columns.
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay & "," & gReActualcond

                            GlobalVariable1.EmptyAuditLogVariables()
                            ALgRechkFunc = GlobalVariable1.GFName
                            ALgRetypofFunc = GlobalVariable1.GFName
                            ALgReFirstFld = GlobalVariable1.gReFirstFld
                            ALgReSecFld = GlobalVariable1.gReSecFld
                            ALgReMinVal = GlobalVariable1.gReMinVal
                            ALgReMaxVal = GlobalVariable1.gReMaxVal
                            ALgReIncrVal = GlobalVariable1.gReIncrVal
                            ALgRePeriodType = GlobalVariable1.gRePeriodType
                            ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                            ALgReActualcond = GlobalVariable1.gReActualcond
                            ALgReRngFrom = GlobalVariable1.gReRngFrom
                            ALgReRngTo = GlobalVariable1.gReRngTo
                            ALgReintFld = GlobalVariable1.gReintFld

                            'Added as per user requirement at 2018400167 - 19/02/2018
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Relate- 3_WayMatching" 'changed as on 08012018
                                AddTo_TemplateLog(1)
                            Else
                                Dim obj As New FrmNavigate()
                                ' The progress text reads Loading Results..."Only In Fourth
                                ' Sheet".
                                processThread.Show(("Loading Results...""Only In Fourth Sheet"""))
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    End If
                                Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : End If
                                EndProgressBar()
                                AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        For Each column As Object In DataGridView2.Columns
                                            column.fillweight = 1
                                        Next
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        Console.WriteLine(ex.Message)
                                        EndProgressBar()
                                        MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Try
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        Return
                                    End Try
                                End Try
                                ' Runs Load_Excel for the fourth-only result under the name
                                ' Only_In_Fourth.
                                Load_Excel()
                                obj.Dispose()
                                obj = Nothing
                                EndProgressBar()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                            End If
                        Catch ex As Exception
                            'Added at 2018400099 to show default cursor - 17/02/2018
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End Try
                    End If
                    ' Sixth in the sequence, with the same shared values as the primary-only
                    ' option and a different label and output name.
                    If Chk_AllInPrimary.Checked = True Then
                        GlobalVariable1.StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") = True Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld + "$"
                            End If
                            If ThdFld.Contains("$") = True Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld + "$"
                            End If

                            If FourthFld.Contains("$") = True Then
                                FourthFld = FourthFld
                            Else
                                FourthFld = FourthFld + "$"
                            End If

                            GlobalVariable1.setabname = SecFld
                            GlobalVariable1.ThdTable = ThdFld
                            GlobalVariable1.FourthTable = FourthFld
                        Catch ex As Exception
                        End Try
                        Try

                            gReintFld = "All Records in Primary" '31-07-2013
                            ' All_In_Primary names this option's output, which keeps it apart from
                            ' the Only_In_Primary output when both options are ticked.
                            Way_ShtName = "All_In_Primary"
                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                            GlobalVariable1.EmptyAuditLogVariables()
                            ALgRechkFunc = GlobalVariable1.GFName
                            ALgRetypofFunc = GlobalVariable1.GFName
                            ALgReFirstFld = GlobalVariable1.gReFirstFld
                            ALgReSecFld = GlobalVariable1.gReSecFld
                            ALgReMinVal = GlobalVariable1.gReMinVal
                            ALgReMaxVal = GlobalVariable1.gReMaxVal
                            ALgReIncrVal = GlobalVariable1.gReIncrVal
                            ALgRePeriodType = GlobalVariable1.gRePeriodType
                            ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                            ALgReActualcond = GlobalVariable1.gReActualcond
                            ALgReRngFrom = GlobalVariable1.gReRngFrom
                            ALgReRngTo = GlobalVariable1.gReRngTo
                            ALgReintFld = GlobalVariable1.gReintFld

                            'Added as per user requirement at 2018400167 - 19/02/2018
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Relate- 3_WayMatching" 'changed as on 08012018
                                AddTo_TemplateLog(1)
                            Else
                                Dim obj As New FrmNavigate()
                                ' The progress text reads Loading Results..."All In Primary".
                                processThread.Show(("Loading Results...""All In Primary"""))
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    End If
                                Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : End If
                                EndProgressBar()
                                AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        For Each column As Object In DataGridView2.Columns
                                            column.fillweight = 1
                                        Next
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        Console.WriteLine(ex.Message)
                                        EndProgressBar()
                                        MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Try
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        Return
                                    End Try
                                End Try
                                ' Runs Load_Excel for the all-in-primary result under the name
                                ' All_In_Primary.
                                Load_Excel()
                                obj.Dispose()
                                obj = Nothing
                                EndProgressBar()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                            End If
                        Catch ex As Exception
                            'Added at 2018400099 to show default cursor - 17/02/2018
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End Try
                    End If
                    ' Last option in the sequence, and the only one that fills StableFlds.
                    If Chk_AllInBoth.Checked = True Then
                        GlobalVariable1.StableFlds = Nothing

                        Try
                            If SecFld.Contains("$") = True Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld + "$"
                            End If
                            If ThdFld.Contains("$") = True Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld + "$"
                            End If

                            If FourthFld.Contains("$") = True Then
                                FourthFld = FourthFld
                            Else
                                FourthFld = FourthFld + "$"
                            End If

                            GlobalVariable1.setabname = SecFld
                            GlobalVariable1.ThdTable = ThdFld
                            GlobalVariable1.FourthTable = FourthFld
                            ' Builds "[Amt],[Date]," from ticked primary fields "Amt" and "Date",
                            ' with no pf alias or p_ prefix, unlike gReMinVal.
                            For p = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1 ''To display selected fields from primary table
                                GlobalVariable1.StableFlds = GlobalVariable1.StableFlds & "[" & Lst_SF_3_PriFld.CheckedItems(p).ToString & "],"
                            Next
                            GlobalVariable1.StableFlds = GlobalVariable1.StableFlds.TrimEnd(",")
                        Catch ex As Exception
                        End Try
                        Try

                            gReintFld = "All Records in Both Files" '31-07-2013
                            ' All_Records names this option's output for Load_Excel.
                            Way_ShtName = "All_Records"
                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                            GlobalVariable1.EmptyAuditLogVariables()
                            ALgRechkFunc = GlobalVariable1.GFName
                            ALgRetypofFunc = GlobalVariable1.GFName
                            ALgReFirstFld = GlobalVariable1.gReFirstFld
                            ALgReSecFld = GlobalVariable1.gReSecFld
                            ALgReMinVal = GlobalVariable1.gReMinVal
                            ALgReMaxVal = GlobalVariable1.gReMaxVal
                            ALgReIncrVal = GlobalVariable1.gReIncrVal
                            ALgRePeriodType = GlobalVariable1.gRePeriodType
                            ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                            ALgReActualcond = GlobalVariable1.gReActualcond
                            ALgReRngFrom = GlobalVariable1.gReRngFrom
                            ALgReRngTo = GlobalVariable1.gReRngTo
                            ALgReintFld = GlobalVariable1.gReintFld

                            'Added as per user requirement at 2018400167 - 19/02/2018
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = "Relate- 3_WayMatching" 'changed as on 08012018
                                AddTo_TemplateLog(1)
                            Else
                                Dim obj As New FrmNavigate()
                                ' The progress text reads Loading Results..."All In Both Sheets".
                                processThread.Show(("Loading Results...""All In Both Sheets"""))
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    End If
                                Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : End If

                                EndProgressBar()
                                AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        For Each column As Object In DataGridView2.Columns
                                            column.fillweight = 1
                                        Next
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        Console.WriteLine(ex.Message)
                                        EndProgressBar()
                                        MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Try
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        Return
                                    End Try
                                End Try
                                ' Last Load_Excel call of the existing-workbook run. Control then
                                ' passes the new-workbook check and reaches the cursor and Excel
                                ' restore at the end.
                                Load_Excel()
                                obj.Dispose()
                                obj = Nothing
                                EndProgressBar()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                            End If
                        Catch ex As Exception
                            'Added at 2018400099 to show default cursor - 17/02/2018
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End Try
                    End If
                End If

                ' For the new-workbook target, a blank workbook is created and saved under the
                ' chosen name before any option runs. The same seven option blocks then follow as
                ' for an existing workbook.
                If Rb_NewWorkbook.Checked = True Then
                    Dim TotalPath As String
                    ' The folder and name are joined as folder & "\" & name & ".xlsx": folder
                    ' "Out" and name "Run1" give "Out\Run1.xlsx".
                    TotalPath = Txt_Selectedpath.Text & "\"
                    ' The extension is fixed to .xlsx to match the xlOpenXMLWorkbook format passed
                    ' to SaveAs.
                    Dim Str_CompleteName As String = Txt_TempName.Text & ".xlsx"
                    ' Workbooks.Add with Type.Missing creates a workbook from the default
                    ' template, and Excel makes it the active workbook, which is what the next
                    ' line saves.
                    Globals.ThisAddIn.Application.Workbooks.Add(Type.Missing)
                    ' Saves the active workbook in the Open XML workbook format with CreateBackup
                    ' set to False and the access mode unchanged; the other arguments stay at
                    ' Excel's defaults. Because alerts are off, an existing file of the same name
                    ' is replaced without a prompt.
                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(TotalPath & Str_CompleteName, XlFileFormat.xlOpenXMLWorkbook, _
                                               Type.Missing, Type.Missing, _
                                               Type.Missing, False, _
                                               XlSaveAsAccessMode.xlNoChange, _
                                               Type.Missing, Type.Missing, _
                                               Type.Missing, Type.Missing, _
                                               Type.Missing)


                    ' From here the blocks repeat the existing-workbook sequence option by option,
                    ' with the same Way_ShtName values, now after the new workbook has been saved.
                    If Chk_MatchBothTable.Checked = True Then
                        GlobalVariable1.StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") = True Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld + "$"
                            End If
                            If ThdFld.Contains("$") = True Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld + "$"
                            End If

                            If FourthFld.Contains("$") = True Then
                                FourthFld = FourthFld
                            Else
                                FourthFld = FourthFld + "$"
                            End If

                            ' Same aliased FROM list as in the other fully matched cases.
                            GlobalVariable1.setabname = "[" + SecFld + "] sf" + ", " + "[" + ThdFld + "] tf" + ", " + "[" + FourthFld + "] ff"
                        Catch ex As Exception
                        End Try
                        Try
                            gReintFld = "Records From Both the Files" '31-07-2013
                            ' "All_Matched_Records" is the first output name in the new workbook
                            ' when the matched option is ticked.
                            Way_ShtName = "All_Matched_Records"
                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay & "," & gReActualcond

                            GlobalVariable1.EmptyAuditLogVariables()
                            ALgRechkFunc = GlobalVariable1.GFName
                            ALgRetypofFunc = GlobalVariable1.GFName
                            ALgReFirstFld = GlobalVariable1.gReFirstFld
                            ALgReSecFld = GlobalVariable1.gReSecFld
                            ALgReMinVal = GlobalVariable1.gReMinVal
                            ALgReMaxVal = GlobalVariable1.gReMaxVal
                            ALgReIncrVal = GlobalVariable1.gReIncrVal
                            ALgRePeriodType = GlobalVariable1.gRePeriodType
                            ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                            ALgReActualcond = GlobalVariable1.gReActualcond
                            ALgReRngFrom = GlobalVariable1.gReRngFrom
                            ALgReRngTo = GlobalVariable1.gReRngTo
                            ALgReintFld = GlobalVariable1.gReintFld
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                ' temp_GFunName is the same "Relate- 3_WayMatching" in every
                                ' option of both paths.
                                temp_GFunName = ("Relate- 3_WayMatching")        'Function name
                                AddTo_TemplateLog(1)

                            Else
                                Dim obj As New FrmNavigate()
                                processThread.Show(("Loading Results...""Fully Matched"""))
                                ' As in the existing-workbook path, an empty or failed binding
                                ' does not stop this option. The code below still runs.
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    End If
                                Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : End If
                                EndProgressBar()
                                AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    ' Binds the matched result to DataGridView2 before Load_Excel
                                    ' writes it out.
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        For Each column As Object In DataGridView2.Columns
                                            column.fillweight = 1
                                        Next
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        Console.WriteLine(ex.Message)
                                        EndProgressBar()
                                        MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Try
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        Return
                                    End Try
                                End Try
                                ' Runs Load_Excel after the new workbook has been saved, with
                                ' Way_ShtName set to "All_Matched_Records".
                                Load_Excel()
                                obj.Dispose()
                                obj = Nothing
                                EndProgressBar()
                                Me.Cursor = System.Windows.Forms.Cursors.Default

                            End If
                        Catch ex As Exception
                            'Added at 2018400099 to show default cursor - 17/02/2018
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End Try

                    End If

                    ' Second option of the new-workbook sequence, with the same values as the
                    ' primary-only option in the existing-workbook path.
                    If Chk_OnlyInPrimary.Checked = True Then
                        GlobalVariable1.StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") = True Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld + "$"
                            End If
                            If ThdFld.Contains("$") = True Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld + "$"
                            End If

                            If FourthFld.Contains("$") = True Then
                                FourthFld = FourthFld
                            Else
                                FourthFld = FourthFld + "$"
                            End If

                            GlobalVariable1.setabname = SecFld
                            GlobalVariable1.ThdTable = ThdFld
                            GlobalVariable1.FourthTable = FourthFld
                        Catch ex As Exception
                        End Try
                        Try

                            gReintFld = "All Primary Files" '31-07-2013
                            ' Only_In_Primary names this option's output in the new workbook.
                            Way_ShtName = "Only_In_Primary"
                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                            GlobalVariable1.EmptyAuditLogVariables()
                            ALgRechkFunc = GlobalVariable1.GFName
                            ALgRetypofFunc = GlobalVariable1.GFName
                            ALgReFirstFld = GlobalVariable1.gReFirstFld
                            ALgReSecFld = GlobalVariable1.gReSecFld
                            ALgReMinVal = GlobalVariable1.gReMinVal
                            ALgReMaxVal = GlobalVariable1.gReMaxVal
                            ALgReIncrVal = GlobalVariable1.gReIncrVal
                            ALgRePeriodType = GlobalVariable1.gRePeriodType
                            ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                            ALgReActualcond = GlobalVariable1.gReActualcond
                            ALgReRngFrom = GlobalVariable1.gReRngFrom
                            ALgReRngTo = GlobalVariable1.gReRngTo
                            ALgReintFld = GlobalVariable1.gReintFld
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = ("Relate- 3_WayMatching")        'Function name
                                AddTo_TemplateLog(1)

                            Else
                                Dim obj As New FrmNavigate()
                                ' The progress text reads Loading Results..."Only In First Sheet".
                                processThread.Show(("Loading Results...""Only In First Sheet"""))
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    End If
                                Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : End If
                                EndProgressBar()
                                AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    ' Replaces the previous option's rows in DataGridView2 with
                                    ' the primary-only result.
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        For Each column As Object In DataGridView2.Columns
                                            column.fillweight = 1
                                        Next
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        Console.WriteLine(ex.Message)
                                        EndProgressBar()
                                        MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Try
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        Return
                                    End Try
                                End Try
                                ' Runs Load_Excel for the primary-only result under the name
                                ' Only_In_Primary.
                                Load_Excel()
                                obj.Dispose()
                                obj = Nothing
                                EndProgressBar()
                                Me.Cursor = System.Windows.Forms.Cursors.Default

                            End If
                        Catch ex As Exception
                            'Added at 2018400099 to show default cursor - 17/02/2018
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End Try

                    End If
                    ' Third option of the new-workbook sequence. The sheet names already carry
                    ' their "$", so the checks leave them unchanged.
                    If Chk_OnlyInSecondary.Checked = True Then
                        GlobalVariable1.StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") = True Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld + "$"
                            End If
                            If ThdFld.Contains("$") = True Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld + "$"
                            End If

                            If FourthFld.Contains("$") = True Then
                                FourthFld = FourthFld
                            Else
                                FourthFld = FourthFld + "$"
                            End If

                            GlobalVariable1.setabname = SecFld
                            GlobalVariable1.ThdTable = ThdFld
                            GlobalVariable1.FourthTable = FourthFld
                        Catch ex As Exception
                        End Try
                        Try

                            gReintFld = "All Secondary Files" '31-07-2013
                            ' Only_In_Secondary names this option's output in the new workbook.
                            Way_ShtName = "Only_In_Secondary"
                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                            GlobalVariable1.EmptyAuditLogVariables()
                            ALgRechkFunc = GlobalVariable1.GFName
                            ALgRetypofFunc = GlobalVariable1.GFName
                            ALgReFirstFld = GlobalVariable1.gReFirstFld
                            ALgReSecFld = GlobalVariable1.gReSecFld
                            ALgReMinVal = GlobalVariable1.gReMinVal
                            ALgReMaxVal = GlobalVariable1.gReMaxVal
                            ALgReIncrVal = GlobalVariable1.gReIncrVal
                            ALgRePeriodType = GlobalVariable1.gRePeriodType
                            ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                            ALgReActualcond = GlobalVariable1.gReActualcond
                            ALgReRngFrom = GlobalVariable1.gReRngFrom
                            ALgReRngTo = GlobalVariable1.gReRngTo
                            ALgReintFld = GlobalVariable1.gReintFld
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = ("Relate- 3_WayMatching")        'Function name
                                AddTo_TemplateLog(1)

                            Else
                                Dim obj As New FrmNavigate()
                                ' The progress text reads Loading Results..."Only In Second
                                ' Sheet".
                                processThread.Show(("Loading Results...""Only In Second Sheet"""))
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    End If
                                Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : End If
                                EndProgressBar()
                                AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    ' Replaces the previous option's rows in DataGridView2 with
                                    ' the secondary-only result.
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        For Each column As Object In DataGridView2.Columns
                                            column.fillweight = 1
                                        Next
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        Console.WriteLine(ex.Message)
                                        EndProgressBar()
                                        MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Try
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        Return
                                    End Try
                                End Try
                                ' Runs Load_Excel for the secondary-only result under the name
                                ' Only_In_Secondary.
                                Load_Excel()
                                obj.Dispose()
                                obj = Nothing
                                EndProgressBar()
                                Me.Cursor = System.Windows.Forms.Cursors.Default

                            End If
                        Catch ex As Exception
                            'Added at 2018400099 to show default cursor - 17/02/2018
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End Try

                    End If
                    ' Fourth option of the new-workbook sequence. It clears and rebuilds
                    ' ThdTableFlds from the third list.
                    If Chk_OnlyInThird.Checked = True Then
                        GlobalVariable1.StableFlds = Nothing
                        GlobalVariable1.ThdTableFlds = Nothing
                        Try
                            If SecFld.Contains("$") = True Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld + "$"
                            End If
                            If ThdFld.Contains("$") = True Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld + "$"
                            End If

                            If FourthFld.Contains("$") = True Then
                                FourthFld = FourthFld
                            Else
                                FourthFld = FourthFld + "$"
                            End If

                            GlobalVariable1.setabname = SecFld
                            GlobalVariable1.ThdTable = ThdFld
                            GlobalVariable1.FourthTable = FourthFld
                            ' Ticking "Qty" in the third list gives "tf.[Qty] as [t_Qty]," here,
                            ' before the comma is trimmed.
                            For t = 0 To Lst_SF_3_ThdFld.CheckedItems.Count - 1 ''To display selected fields from third table
                                GlobalVariable1.ThdTableFlds = GlobalVariable1.ThdTableFlds & "tf." & "[" & Lst_SF_3_ThdFld.CheckedItems(t).ToString & "]" & " as " & "[t_" & Lst_SF_3_ThdFld.CheckedItems(t).ToString & "],"
                            Next
                            GlobalVariable1.ThdTableFlds = GlobalVariable1.ThdTableFlds.TrimEnd(",")
                        Catch ex As Exception
                        End Try
                        Try

                            gReintFld = "All Third Files" '31-07-2013
                            ' Only_In_Third names this option's output in the new workbook.
                            Way_ShtName = "Only_In_Third"
                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                            GlobalVariable1.EmptyAuditLogVariables()
                            ALgRechkFunc = GlobalVariable1.GFName
                            ALgRetypofFunc = GlobalVariable1.GFName
                            ALgReFirstFld = GlobalVariable1.gReFirstFld
                            ALgReSecFld = GlobalVariable1.gReSecFld
                            ALgReMinVal = GlobalVariable1.gReMinVal
                            ALgReMaxVal = GlobalVariable1.gReMaxVal
                            ALgReIncrVal = GlobalVariable1.gReIncrVal
                            ALgRePeriodType = GlobalVariable1.gRePeriodType
                            ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                            ALgReActualcond = GlobalVariable1.gReActualcond
                            ALgReRngFrom = GlobalVariable1.gReRngFrom
                            ALgReRngTo = GlobalVariable1.gReRngTo
                            ALgReintFld = GlobalVariable1.gReintFld
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = ("Relate- 3_WayMatching")        'Function name
                                AddTo_TemplateLog(1)

                            Else
                                Dim obj As New FrmNavigate()
                                ' The progress text reads Loading Results..."Only In Third Sheet".
                                processThread.Show(("Loading Results...""Only In Third Sheet"""))
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    End If
                                Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : End If
                                EndProgressBar()
                                AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    ' Replaces the previous option's rows in DataGridView2 with
                                    ' the third-only result.
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        For Each column As Object In DataGridView2.Columns
                                            column.fillweight = 1
                                        Next
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        Console.WriteLine(ex.Message)
                                        EndProgressBar()
                                        MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Try
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        Return
                                    End Try
                                End Try
                                ' Runs Load_Excel for the third-only result under the name
                                ' Only_In_Third.
                                Load_Excel()
                                obj.Dispose()
                                obj = Nothing
                                EndProgressBar()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                            End If
                        Catch ex As Exception
                            'Added at 2018400099 to show default cursor - 17/02/2018
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End Try
                    End If
                    ' Fifth option of the new-workbook sequence. It fills FourthTableFlds and adds
                    ' the fourth file's columns to the select list.
                    If Chk_OnlyInFourth.Checked = True Then
                        GlobalVariable1.StableFlds = Nothing
                        GlobalVariable1.ThdTableFlds = Nothing

                        Try
                            If SecFld.Contains("$") = True Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld + "$"
                            End If
                            If ThdFld.Contains("$") = True Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld + "$"
                            End If

                            If FourthFld.Contains("$") = True Then
                                FourthFld = FourthFld
                            Else
                                FourthFld = FourthFld + "$"
                            End If

                            GlobalVariable1.setabname = SecFld
                            GlobalVariable1.ThdTable = ThdFld
                            GlobalVariable1.FourthTable = FourthFld
                            ' Appends "ff.[X] as [f_X]," for each ticked fourth-list field, in
                            ' list order.
                            For f = 0 To Lst_SF_3_FourthFld.CheckedItems.Count - 1 ''To display selected fields from fourth table
                                GlobalVariable1.FourthTableFlds = GlobalVariable1.FourthTableFlds & "ff." & "[" & Lst_SF_3_FourthFld.CheckedItems(f).ToString & "]" & " as " & "[f_" & Lst_SF_3_FourthFld.CheckedItems(f).ToString & "],"
                            Next
                            GlobalVariable1.FourthTableFlds = GlobalVariable1.FourthTableFlds.TrimEnd(",")
                        Catch ex As Exception
                        End Try
                        Try

                            gReintFld = "All Fourth Files" '31-07-2013
                            ' Only_In_Fourth names this option's output in the new workbook.
                            Way_ShtName = "Only_In_Fourth"
                            PrimaryVal = gReMinVal
                            ' Like the matched option, this select list ends with gReActualcond,
                            ' so it has one more group of columns than the other options.
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay & "," & gReActualcond

                            GlobalVariable1.EmptyAuditLogVariables()
                            ALgRechkFunc = GlobalVariable1.GFName
                            ALgRetypofFunc = GlobalVariable1.GFName
                            ALgReFirstFld = GlobalVariable1.gReFirstFld
                            ALgReSecFld = GlobalVariable1.gReSecFld
                            ALgReMinVal = GlobalVariable1.gReMinVal
                            ALgReMaxVal = GlobalVariable1.gReMaxVal
                            ALgReIncrVal = GlobalVariable1.gReIncrVal
                            ALgRePeriodType = GlobalVariable1.gRePeriodType
                            ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                            ALgReActualcond = GlobalVariable1.gReActualcond
                            ALgReRngFrom = GlobalVariable1.gReRngFrom
                            ALgReRngTo = GlobalVariable1.gReRngTo
                            ALgReintFld = GlobalVariable1.gReintFld
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = ("Relate- 3_WayMatching")        'Function name
                                AddTo_TemplateLog(1)


                            Else
                                Dim obj As New FrmNavigate()
                                ' The progress text reads Loading Results..."Only In Fourth
                                ' Sheet".
                                processThread.Show(("Loading Results...""Only In Fourth Sheet"""))
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    End If
                                Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : End If
                                EndProgressBar()
                                AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)

                                Try
                                    ' Replaces the previous option's rows in DataGridView2 with
                                    ' the fourth-only result.
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        For Each column As Object In DataGridView2.Columns
                                            column.fillweight = 1
                                        Next
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        Console.WriteLine(ex.Message)
                                        EndProgressBar()
                                        MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Try
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        Return
                                    End Try
                                End Try

                                ' Runs Load_Excel for the fourth-only result under the name
                                ' Only_In_Fourth.
                                Load_Excel()
                                obj.Dispose()
                                obj = Nothing
                                EndProgressBar()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                            End If
                        Catch ex As Exception
                            'Added at 2018400099 to show default cursor - 17/02/2018
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End Try

                    End If
                    ' Sixth option of the new-workbook sequence, with the same values as the
                    ' primary-only option and its own label and output name.
                    If Chk_AllInPrimary.Checked = True Then
                        GlobalVariable1.StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") = True Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld + "$"
                            End If
                            If ThdFld.Contains("$") = True Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld + "$"
                            End If

                            If FourthFld.Contains("$") = True Then
                                FourthFld = FourthFld
                            Else
                                FourthFld = FourthFld + "$"
                            End If

                            GlobalVariable1.setabname = SecFld
                            GlobalVariable1.ThdTable = ThdFld
                            GlobalVariable1.FourthTable = FourthFld
                        Catch ex As Exception
                        End Try
                        Try

                            gReintFld = "All Records in Primary" '31-07-2013
                            ' All_In_Primary keeps this output apart from Only_In_Primary when
                            ' both options are ticked.
                            Way_ShtName = "All_In_Primary"
                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                            GlobalVariable1.EmptyAuditLogVariables()
                            ALgRechkFunc = GlobalVariable1.GFName
                            ALgRetypofFunc = GlobalVariable1.GFName
                            ALgReFirstFld = GlobalVariable1.gReFirstFld
                            ALgReSecFld = GlobalVariable1.gReSecFld
                            ALgReMinVal = GlobalVariable1.gReMinVal
                            ALgReMaxVal = GlobalVariable1.gReMaxVal
                            ALgReIncrVal = GlobalVariable1.gReIncrVal
                            ALgRePeriodType = GlobalVariable1.gRePeriodType
                            ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                            ALgReActualcond = GlobalVariable1.gReActualcond
                            ALgReRngFrom = GlobalVariable1.gReRngFrom
                            ALgReRngTo = GlobalVariable1.gReRngTo
                            ALgReintFld = GlobalVariable1.gReintFld
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = ("Relate- 3_WayMatching")        'Function name
                                AddTo_TemplateLog(1)

                            Else
                                Dim obj As New FrmNavigate()
                                ' The progress text reads Loading Results..."All In Primary".
                                processThread.Show(("Loading Results...""All In Primary"""))
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    End If
                                Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : End If
                                EndProgressBar()
                                AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    ' Replaces the previous option's rows in DataGridView2 with
                                    ' the all-in-primary result.
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        For Each column As Object In DataGridView2.Columns
                                            column.fillweight = 1
                                        Next
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        Console.WriteLine(ex.Message)
                                        EndProgressBar()
                                        MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Try
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        Return
                                    End Try
                                End Try
                                ' Runs Load_Excel for the all-in-primary result under the name
                                ' All_In_Primary.
                                Load_Excel()
                                obj.Dispose()
                                obj = Nothing
                                EndProgressBar()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                            End If
                        Catch ex As Exception
                            'Added at 2018400099 to show default cursor - 17/02/2018
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End Try

                    End If
                    ' Last option of the new-workbook sequence, and the only one here that fills
                    ' StableFlds.
                    If Chk_AllInBoth.Checked = True Then
                        GlobalVariable1.StableFlds = Nothing
                        Try
                            If SecFld.Contains("$") = True Then
                                SecFld = SecFld
                            Else
                                SecFld = SecFld + "$"
                            End If
                            If ThdFld.Contains("$") = True Then
                                ThdFld = ThdFld
                            Else
                                ThdFld = ThdFld + "$"
                            End If

                            If FourthFld.Contains("$") = True Then
                                FourthFld = FourthFld
                            Else
                                FourthFld = FourthFld + "$"
                            End If

                            GlobalVariable1.setabname = SecFld
                            GlobalVariable1.ThdTable = ThdFld
                            GlobalVariable1.FourthTable = FourthFld
                            ' Builds bare bracketed primary names such as "[Amt],[Date]," with no
                            ' alias, as in the other all-in-both branches.
                            For p = 0 To Lst_SF_3_PriFld.CheckedItems.Count - 1 ''To display selected fields from primary table
                                GlobalVariable1.StableFlds = GlobalVariable1.StableFlds & "[" & Lst_SF_3_PriFld.CheckedItems(p).ToString & "],"
                            Next
                            GlobalVariable1.StableFlds = GlobalVariable1.StableFlds.TrimEnd(",")
                        Catch ex As Exception
                        End Try
                        Try

                            gReintFld = "All Records in Both Files" '31-07-2013
                            ' All_Records names this option's output in the new workbook.
                            Way_ShtName = "All_Records"
                            PrimaryVal = gReMinVal
                            gReIncrVal = PrimaryVal & "," & gReMaxVal & "," & SecFldToDisplay

                            GlobalVariable1.EmptyAuditLogVariables()
                            ALgRechkFunc = GlobalVariable1.GFName
                            ALgRetypofFunc = GlobalVariable1.GFName
                            ALgReFirstFld = GlobalVariable1.gReFirstFld
                            ALgReSecFld = GlobalVariable1.gReSecFld
                            ALgReMinVal = GlobalVariable1.gReMinVal
                            ALgReMaxVal = GlobalVariable1.gReMaxVal
                            ALgReIncrVal = GlobalVariable1.gReIncrVal
                            ALgRePeriodType = GlobalVariable1.gRePeriodType
                            ALgReCondtoDisp = GlobalVariable1.gReCondtoDisp
                            ALgReActualcond = GlobalVariable1.gReActualcond
                            ALgReRngFrom = GlobalVariable1.gReRngFrom
                            ALgReRngTo = GlobalVariable1.gReRngTo
                            ALgReintFld = GlobalVariable1.gReintFld
                            If eCTemp = "Yes" Then
                                gReReRunStatus = False
                                temp_GFunName = ("Relate- 3_WayMatching")        'Function name
                                AddTo_TemplateLog(1)


                            Else
                                Dim obj As New FrmNavigate()
                                ' The progress text reads Loading Results..."All In Both Sheets".
                                processThread.Show(("Loading Results...""All In Both Sheets"""))
                                If FrmResultsEarlyBinding() Then
                                    If cDs.Tables(0).Rows.Count = 0 Then
                                        EndProgressBar()
                                    End If
                                Else : MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information) : EndProgressBar() : End If
                                EndProgressBar()
                                AddToAuditLog(GlobalVariable1.cDs.Tables(0).Rows.Count)
                                ResultDataGridViewSettings()
                                DataGridView2.DoubleBuffered(True)
                                DataGridView2.DoubleBuffered(True)
                                Try
                                    ' Replaces the previous option's rows in DataGridView2 with
                                    ' the all-in-both result.
                                    DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                Catch ex As Exception
                                    Try
                                        For Each column As Object In DataGridView2.Columns
                                            column.fillweight = 1
                                        Next
                                        DataGridView2.DataSource = cDs.Tables(0).DefaultView
                                    Catch ex1 As Exception
                                        Console.WriteLine(ex.Message)
                                        EndProgressBar()
                                        MessageBox.Show(ex1.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Try
                                            Me.Close()
                                        Catch
                                        End Try
                                        GC.Collect()
                                        Return
                                    End Try
                                End Try
                                ' Last Load_Excel call of the new-workbook run, under the name
                                ' All_Records.
                                Load_Excel()
                                obj.Dispose()
                                obj = Nothing
                                EndProgressBar()
                                Me.Cursor = System.Windows.Forms.Cursors.Default
                            End If
                        Catch ex As Exception
                            'Added at 2018400099 to show default cursor - 17/02/2018
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            EndProgressBar()
                            Me.Close()
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            MessageBox.Show(GlobalVariable1.WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return
                        End Try
                    End If

                End If
            End If
            ' Normal end of the run, reached after every ticked option has finished or after
            ' template logging. Excel's cursor goes back to its default.
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault 'temp added
            ' Ends the progress display for every path that reaches here, including template mode,
            ' which never ends it inside the branches.
            EndProgressBar()
            ' Turns alerts and screen updating back on for the normal path. The lines after this
            ' Try and the Finally repeat the restore.
            Globals.ThisAddIn.Application.DisplayAlerts = True : Globals.ThisAddIn.Application.ScreenUpdating = True
            'Added at 2018400099 to show default cursor - 17/02/2018
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        Catch ex As Exception
            ' Catches failures outside the per-option handlers, such as the TrimEnd on an empty
            ' field list. It closes the dialog, ends the progress display and restores Excel, and
            ' shows no message.
            Me.Close()
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        End Try
        ' Runs after the inner Try on both its normal path and its catch path.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    Catch ex As Exception
        ' Restore reached only if the restore code above itself throws.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    Finally
        ' Every Return inside this Try also passes through here.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Try
    End Sub

End Class

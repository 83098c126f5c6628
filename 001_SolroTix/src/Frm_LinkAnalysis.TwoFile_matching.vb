' Runs a two-file link analysis from the form's settings. It first trims a trailing "AND" from
' three shared strings and checks that an output option, a workbook name and the join fields are
' chosen. It then copies the chosen join fields, period type and select lists into shared gRe
' variables. For each checked output option, in a fixed order, it stores a label in gReintFld,
' copies the gRe values into the ALgRe audit-log variables, and then either writes a template log
' entry or calls FrmResultsEarlyBinding and loads cDs into Excel. The user and auto branches
' differ only in which join controls they read, and Option Compare Text makes the = and <> string
' tests case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports SolroTix.GlobalVariable1

Partial Public Class Frm_LinkAnalysis
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Nothing is returned. The method reads every input from this form's controls and passes it on
    ''' through shared gRe and ALgRe variables, and FrmResultsEarlyBinding and the two load methods
    ''' do the actual work. It closes the form partway through and keeps reading the checkboxes
    ''' afterwards, so the controls must still hold the user's choices at that point. Excel alerts
    ''' and screen updating are off from the start of the run and are switched back on at the end of
    ''' either branch and in its error handler.
    ''' </summary>
    Private Sub TwoFile_matching()

        ' Strips a trailing "AND" and the spaces around it from LA_TwoFiles. For example, "Sales
        ' AND " first loses its final space, then "D", "N" and "A" in that order, giving "Sales ",
        ' and the last call removes that space to leave "Sales". String.TrimEnd compares
        ' characters exactly whatever Option Compare says, so a lowercase "and" is not removed.
        Try
            LA_TwoFiles = LA_TwoFiles.TrimEnd(" ")
            ' The order D, N, A matters because TrimEnd only looks at the end of the string.
            ' Trimming "A" first would find "D" at the end and remove nothing. Each call removes
            ' the whole trailing run of its one character, not just a single copy.
            LA_TwoFiles = LA_TwoFiles.TrimEnd("D")
            LA_TwoFiles = LA_TwoFiles.TrimEnd("N")
            LA_TwoFiles = LA_TwoFiles.TrimEnd("A")
            ' This last space trim removes the gap that separated the word from the stripped
            ' "AND".
            LA_TwoFiles = LA_TwoFiles.TrimEnd(" ")
        Catch ex As Exception

        End Try

        ' Same trimming for LA_TwoFiles1. If the variable is Nothing, TrimEnd throws, the empty
        ' Catch takes the exception and the value stays Nothing. The separate Try blocks keep a
        ' failure on one string from skipping the other two.
        Try
            LA_TwoFiles1 = LA_TwoFiles1.TrimEnd(" ")
            LA_TwoFiles1 = LA_TwoFiles1.TrimEnd("D")
            LA_TwoFiles1 = LA_TwoFiles1.TrimEnd("N")
            LA_TwoFiles1 = LA_TwoFiles1.TrimEnd("A")
            LA_TwoFiles1 = LA_TwoFiles1.TrimEnd(" ")
        Catch ex As Exception

        End Try

        ' Same trimming again for AItem. "Total AND" ends as "Total", while "Total" itself is left
        ' as it is because it ends in none of the four trimmed characters.
        Try
            AItem = AItem.TrimEnd(" ") 'Space
            AItem = AItem.TrimEnd("D")  'D 
            AItem = AItem.TrimEnd("N")  'N
            AItem = AItem.TrimEnd("A")  'A
            AItem = AItem.TrimEnd(" ")  'Space
        Catch ex As Exception

        End Try

        ' Refuses to start unless at least one of the eight output checkboxes is ticked, because
        ' every later run is driven by those boxes. The plain And reads all eight Checked
        ' properties even after one of them has proved False.
        Try

            If Chk_FullyMatched.Checked = False And Chk_NotMatched.Checked = False And Chk_PartiallyMatched.Checked = False And Chk_Consolidated.Checked = False And Chk_Only_In_Primary.Checked = False And Chk_Only_In_Secondary.Checked = False And Chk_Avl_Pri_NotIn_Sec.Checked = False And Chk_Avl_Sec_NotIn_Pri.Checked = False Then
                MessageBox.Show("Select at least one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Return leaves the method before STartProgressBar and before Excel alerts are
                ' turned off, so nothing has to be restored on this path.
                Return
            End If

        Catch

        End Try

        ' With the new-workbook option, an empty name is flagged on the text box through
        ' ErrorProvider1 and the run stops. This also happens before any progress bar or Excel
        ' setting has changed.
        If Rb_NewWorkbook.Checked = True And Txt_TempName.Text = "" Then
            ErrorProvider1.SetError(Txt_TempName, "please Enter WorkBook Name to Create")
            Exit Sub
        End If

        ' Under VB string comparison Nothing compares equal to an empty string, so this test is
        ' the non-empty counterpart of the check above.
        If Rb_NewWorkbook.Checked = True And Txt_TempName.Text <> Nothing Then
            ' The full name is the folder, a backslash, the name and ".xlsx". For example,
            ' "C:\Out" and "Recon" give "C:\Out\Recon.xlsx". The same expression is built again
            ' before each SaveAs, so all of these places must change together.
            Dim Filepath = Txt_Selectedpath.Text & "\"
            Dim FileName = Txt_TempName.Text & ".xlsx"

            ' An existing file stops the run here because the later SaveAs runs with DisplayAlerts
            ' turned off, and in that state Excel does not ask before replacing a file.
            If System.IO.File.Exists(Filepath & FileName) Then
                ErrorProvider1.SetError(Txt_TempName, "FileName already Exist in specified Location")
                Exit Sub
            End If

        End If

        ' The progress bar starts only once the form-level checks have passed. Each join-field
        ' check below calls EndProgressBar before it leaves, which undoes this start.
        STartProgressBar()

        ' With alerts off, Excel shows no confirmation prompts, such as the one for deleting the
        ' default sheets near the end. With screen updating off, the sheets do not redraw while
        ' the loads run.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False


        ' Shared state is reset before this run fills it. gReActualcond is cleared here and is not
        ' set anywhere else in this method.
        EmptyGlobalVariables()
        gReActualcond = Nothing

        ' Choosing Summary forces the Columnar radio button on and sets ColumnNarStatus to True.
        ' If Columnar was already on, ColumnNarStatus is left as it was.
        If Rb_Summary.Checked = True And Rb_Columnar.Checked = False Then
            Rb_Columnar.Checked = True
            ColumnNarStatus = True
        End If

        ' This branch reads cboJoinSecFiles, lstJoinSecFlds and lstJoinPriFlds. The Rb_2_Auto
        ' branch reads the Auto_ controls instead and is otherwise the same. If neither radio
        ' button is checked, neither branch runs, and only the final DisplayAlerts and
        ' ScreenUpdating lines execute after the setup above.
        If Rb_2_User.Checked = True Then
            Try

                ' An empty combo text compares equal to Nothing, so this catches both an unset
                ' combo and a blank entry.
                If cboJoinSecFiles.Text = Nothing Then
                    ' Each check ends the progress bar started above, shows the reason and resets
                    ' the Excel cursor. It also sets DialogResult to None so that a dialog button
                    ' does not close the form, which leaves the user free to correct the choice
                    ' and try again.
                    EndProgressBar()
                    MessageBox.Show("Please select the secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub

                End If

                ' SelectedItem is Nothing when no secondary field is selected, and in that case
                ' the run stops here.
                If lstJoinSecFlds.SelectedItem = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please select the secondary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                End If

                ' Same test for the primary join field, read from lstJoinPriFlds.
                If lstJoinPriFlds.SelectedItem = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please select the primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                End If

                ' At least one matching field entry must be listed. Only the count is checked, not
                ' what the entries hold.
                If lstJoinMatchingFlds.Items.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("Please set the matching field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                End If


                ' The selected field names are wrapped in square brackets, the same form used in
                ' the column lists below. For example, "Invoice No" becomes "[Invoice No]".
                gReFirstFld = "[" & lstJoinPriFlds.SelectedItem & "]"
                gReSecFld = "[" & lstJoinSecFlds.SelectedItem & "]"

                ' gRePeriodType records Details or Summary. If neither radio button is checked, it
                ' keeps whatever value it held after EmptyGlobalVariables.
                Try
                    If Rb_Details.Checked = True Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked = True Then
                        gRePeriodType = "Summary"
                    End If
                Catch
                End Try

                ' gReintFld is cleared here and then set to one option label at a time below, just
                ' before each run.
                gReintFld = Nothing

                ' The Details and Summary branches hold the same loops, so the lists depend only
                ' on which items of Lst_SF_2_PriFld and Lst_SF_2_SecFld are checked. If neither
                ' radio button is checked, no list is built here.
                Try
                    If Rb_Details.Checked = True Then
                        ' kk runs over every item index and skips the unchecked items, so the list
                        ' keeps the order in which the items are shown.
                        For kk = 0 To Lst_SF_2_PriFld.Items.Count - 1
                            If Lst_SF_2_PriFld.GetItemChecked(kk) = True Then
                                ' The loops append to gReMinVal1 and gReMaxVal1 instead of
                                ' assigning, so any text already in them stays in front. For
                                ' example, with "Amt" and "Qty" checked this gives "pf.[Amt] As
                                ' [p_Amt],pf.[Qty] As [p_Qty]," and the TrimEnd below drops the
                                ' final comma.
                                gReMinVal1 = gReMinVal1 & "pf.[" & Lst_SF_2_PriFld.Items(kk).ToString & "] As [p_" & Lst_SF_2_PriFld.Items(kk).ToString & "],"
                            End If
                        Next
                        ' If no primary item is checked and gReMinVal1 is still Nothing, TrimEnd
                        ' throws. The empty Catch takes it, and the secondary loop below is then
                        ' skipped as well.
                        gReMinVal1 = gReMinVal1.TrimEnd(",")

                        ' The secondary list uses the sf. alias and the s_ prefix, so a field
                        ' present in both files stays apart. A checked "Amt" here gives "sf.[Amt]
                        ' As [s_Amt]" beside the primary "pf.[Amt] As [p_Amt]".
                        For k = 0 To Lst_SF_2_SecFld.Items.Count - 1
                            If Lst_SF_2_SecFld.GetItemChecked(k) = True Then
                                gReMaxVal1 = gReMaxVal1 & "sf.[" & Lst_SF_2_SecFld.Items(k).ToString & "] As [s_" & Lst_SF_2_SecFld.Items(k).ToString & "],"
                            End If
                        Next
                        ' TrimEnd removes only trailing commas, so the commas between items stay.
                        ' Two checked items "A" and "B" give "sf.[A] As [s_A],sf.[B] As [s_B]".
                        gReMaxVal1 = gReMaxVal1.TrimEnd(",")

                    ElseIf Rb_Summary.Checked = True Then

                        ' Summary builds exactly the same primary list as Details. In this method
                        ' the two choices differ in gRePeriodType and the Columnar switch above,
                        ' not in these lists.
                        For kki = 0 To Lst_SF_2_PriFld.Items.Count - 1
                            If Lst_SF_2_PriFld.GetItemChecked(kki) = True Then
                                gReMinVal1 = gReMinVal1 & "pf.[" & Lst_SF_2_PriFld.Items(kki).ToString & "] As [p_" & Lst_SF_2_PriFld.Items(kki).ToString & "],"
                            End If
                        Next
                        ' The trailing comma is removed as in the Details branch, and the same
                        ' Nothing case applies.
                        gReMinVal1 = gReMinVal1.TrimEnd(",")

                        ' Secondary list for Summary, with the sf. alias and the s_ prefix.
                        For ki = 0 To Lst_SF_2_SecFld.Items.Count - 1
                            If Lst_SF_2_SecFld.GetItemChecked(ki) = True Then
                                gReMaxVal1 = gReMaxVal1 & "sf.[" & Lst_SF_2_SecFld.Items(ki).ToString & "] As [s_" & Lst_SF_2_SecFld.Items(ki).ToString & "],"
                            End If
                        Next
                        ' After this, gReMaxVal1 holds the comma-separated secondary select list,
                        ' or is unchanged when no secondary item was checked.
                        gReMaxVal1 = gReMaxVal1.TrimEnd(",")
                    End If

                Catch
                End Try

                ' gReTblNo takes the current file number from gCurrentFileNo and is copied into
                ' ALgReTblNo in every option block below.
                gReTblNo = gCurrentFileNo


                Try
                    Dim Val1 As String = Nothing
                    Dim Val2 As String = Nothing
                    Val1 = gReFirstFld.Replace("[", "")
                    Val1 = Val1.Replace("]", "")
                    Val2 = gReSecFld.Replace("[", "")
                    Val2 = Val2.Replace("]", "")
                Catch ex As Exception

                End Try

                ' The Excel cursor is reset both before and after Close, and the formula bar is
                ' shown again before any result is produced.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                ' Close does not stop this method. It carries on below and still reads
                ' Rb_ExistingWorkbook, Rb_NewWorkbook, the option checkboxes and Txt_TempName from
                ' this form.
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                ' GFName is set once here and holds the same value for every option run below.
                GFName = "Link Analysis Two"

                ' In this branch the runs work on the workbook that is already open, and no file
                ' is created. The new-workbook branch further down repeats the same option blocks
                ' after creating and saving a file.
                If Rb_ExistingWorkbook.Checked = True Then

                    ' The options run one after another in a fixed order: Fully Matched, Only In
                    ' Primary, Only In Secondary, the two Avl options, Not Matched, Partially
                    ' Matched and Consolidated. Each checked box gives one run.
                    If Chk_FullyMatched.Checked = True Then
                        Try
                            ' gReintFld carries the option label, and it is the only gRe value
                            ' this method changes between one run and the next. It is set before
                            ' FrmResultsEarlyBinding is called.
                            gReintFld = "Fully Matched"
                            ' EmptyAuditLogVariables runs first and the ALgRe copies are taken
                            ' after it, so the copies reflect the current gRe values whatever the
                            ' call does to the ALgRe variables.
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ' ALgReMinVal comes from gReMinVal. gReMinVal1 and gReMaxVal1, built
                            ' above, are not copied here.
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo
                            ' With Option Compare Text, eCTemp matches "Yes" in any letter case,
                            ' for example "YES". In that case FrmResultsEarlyBinding is not called
                            ' for this option, and only a template log entry is made under the
                            ' name in temp_GFunName.
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                ' The argument is 1 in every option block of this method, so the
                                ' gReintFld and ALgRe values set just above are what change
                                ' between these calls.
                                AddTo_TemplateLog(1)
                            Else
                                ' A new FrmNavigate is made for each run. The calls inside the
                                ' With block are not qualified by frm, so they go to this form's
                                ' own methods and the shared names it sees.
                                Dim frm As New FrmNavigate
                                ' The progress bar is started again for each run and ended after
                                ' its load, so checking several options shows it several times in
                                ' a row.
                                STartProgressBar()
                                With frm
                                    ' Only a True result leads to a load. On False nothing is
                                    ' loaded for this option, but EndProgressBar still runs.
                                    If FrmResultsEarlyBinding() = True Then
                                        ' cDs is read only after FrmResultsEarlyBinding returns
                                        ' True. When its first table has no rows,
                                        ' Load_to_Excel_Sheet_Emp is used instead of
                                        ' Load_to_Excel_Sheet; for example, an option that yields
                                        ' zero rows takes the Emp path.
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If
                                    EndProgressBar()
                                End With

                                ' Only the Fully Matched blocks reset the form's own cursor here.
                                ' The other option blocks leave it unchanged.
                                Me.Cursor = Cursors.Default
                            End If

                        Catch
                        End Try

                    End If

                    ' Only In Primary runs second, with the same steps. The empty Catch around
                    ' each option means a failure in one option is dropped silently and the next
                    ' checked option still runs, and the branch's outer Catch never sees it.
                    If Chk_Only_In_Primary.Checked = True Then

                        Try

                            gReintFld = "Only In Primary"
                            ' The audit variables are emptied and filled again for every option,
                            ' so each run starts from copies of the same gRe values.
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            ' Template mode is tested per option, so with eCTemp set to "Yes" each
                            ' checked option adds one template log entry and none of them is
                            ' loaded.
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    ' This call is made once for every checked option, using the
                                    ' gReintFld value just set for it.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    ' The progress bar ends whether or not a load happened for
                                    ' this option.
                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If


                    ' Only In Secondary has its own label. Like the options before it, it copies
                    ' ALgReMinVal but not ALgReMaxVal or ALgReintFld.
                    If Chk_Only_In_Secondary.Checked = True Then

                        Try
                            gReintFld = "Only In Secondary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    ' The same True test is applied; a False result skips both
                                    ' loaders for this option only.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    ' Avl In Primary Not In Secondary gets its own run with the label below and
                    ' follows the same copy, template and load steps as the blocks above.
                    If Chk_Avl_Pri_NotIn_Sec.Checked = True Then

                        Try
                            gReintFld = "Avl In Primary Not In Secondary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    ' A False result skips both loaders here, and the following
                                    ' options are still tried.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    ' Avl In Secondary Not In Primary is fifth in the run order and uses the same
                    ' steps.
                    If Chk_Avl_Sec_NotIn_Pri.Checked = True Then

                        Try
                            gReintFld = "Avl In Secondary Not In Primary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        ' A run with no rows in the first table of cDs still
                                        ' produces output, through Load_to_Excel_Sheet_Emp.
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    ' Not Matched runs after both Avl options and before the two options that also
                    ' copy gReMaxVal.
                    If Chk_NotMatched.Checked = True Then
                        Try
                            gReintFld = "Not Matched"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo
                            ' With eCTemp set to "Yes", the label just stored in gReintFld is in
                            ' place for the template entry, but no data is loaded.
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)

                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()
                                End With

                            End If

                        Catch
                        End Try

                    End If



                    ' Partially Matched and Consolidated are the only options that also copy
                    ' gReMaxVal into ALgReMaxVal and their label into ALgReintFld before the run.
                    If Chk_PartiallyMatched.Checked = True Then
                        Try
                            gReintFld = "Partially Matched"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ' ALgReintFld gets the label set at the top of this block, "Partially
                            ' Matched".
                            ALgReintFld = gReintFld
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    ' The same result test and the same two loaders are used as
                                    ' for the simpler options; only the copied audit values
                                    ' differ.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()
                                End With

                            End If
                        Catch
                        End Try
                    End If

                    ' Consolidated runs last and copies the same extra values as Partially
                    ' Matched.
                    If Chk_Consolidated.Checked = True Then
                        Try
                            gReintFld = "Consolidated"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ' Here ALgReintFld becomes "Consolidated".
                            ALgReintFld = gReintFld
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    ' After this last option the branch falls through to the final
                                    ' cursor, progress bar and Excel resets.
                                    EndProgressBar()
                                End With


                            End If

                        Catch
                        End Try

                    End If

                End If

                ' The new-workbook branch creates and saves the file before any run, then repeats
                ' the eight option blocks in the same order. The name was checked to be non-empty
                ' and not yet used before the progress bar started.
                If Rb_NewWorkbook.Checked = True Then
                    Dim Filepath = Txt_Selectedpath.Text & "\"
                    Dim FileName = Txt_TempName.Text & ".xlsx"

                    ' Workbooks.Add makes the new workbook the active one, which is why SaveAs
                    ' below goes through ActiveWorkbook.
                    Globals.ThisAddIn.Application.Workbooks.Add()

                    ' SaveAs writes the Open XML .xlsx format with no backup copy and leaves the
                    ' access mode unchanged. The path is built from the same folder, backslash,
                    ' name and ".xlsx" as in the earlier existence check.
                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filepath & FileName, Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False, AccessMode:=Excel.XlSaveAsAccessMode.xlNoChange)

                    ' The runs start with the new workbook active, in the same order as in the
                    ' existing-workbook branch.
                    If Chk_FullyMatched.Checked = True Then
                        Try
                            gReintFld = "Fully Matched"
                            ' The audit copies are refreshed per option here exactly as in the
                            ' existing-workbook branch.
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        ' Zero rows in the first table of cDs again send the load
                                        ' to Load_to_Excel_Sheet_Emp.
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()
                                End With

                                ' As before, only the Fully Matched block resets the form's own
                                ' cursor.
                                Me.Cursor = Cursors.Default
                            End If

                        Catch
                        End Try

                    End If


                    ' Only In Primary runs as above. A failure here is swallowed by its own empty
                    ' Catch, and the remaining options still run.
                    If Chk_Only_In_Primary.Checked = True Then
                        Try
                            gReintFld = "Only In Primary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            ' In template mode the new workbook is still created and saved above,
                            ' but this option adds only a log entry.
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    ' Only In Secondary runs in the new workbook with the same steps.
                    If Chk_Only_In_Secondary.Checked = True Then
                        Try
                            gReintFld = "Only In Secondary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    ' Avl In Primary Not In Secondary is fourth in order, with the same steps.
                    If Chk_Avl_Pri_NotIn_Sec.Checked = True Then
                        Try
                            gReintFld = "Avl In Primary Not In Secondary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    ' A False result leaves this option without a load; the
                                    ' progress bar is still ended below.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    ' Avl In Secondary Not In Primary runs here with the same steps.
                    If Chk_Avl_Sec_NotIn_Pri.Checked = True Then
                        Try
                            gReintFld = "Avl In Secondary Not In Primary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    ' Not Matched is copied without gReMaxVal, like the five options before it.
                    If Chk_NotMatched.Checked = True Then
                        Try
                            gReintFld = "Not Matched"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()
                                End With

                            End If

                        Catch
                        End Try

                    End If

                    ' Partially Matched again copies the extra ALgReMaxVal and ALgReintFld values.
                    If Chk_PartiallyMatched.Checked = True Then
                        Try
                            gReintFld = "Partially Matched"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReintFld = gReintFld
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    ' This call sees the Partially Matched label and copies set
                                    ' just above.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If


                    ' Consolidated runs last in the new workbook and copies the same extra values
                    ' as Partially Matched.
                    If Chk_Consolidated.Checked = True Then
                        Try
                            gReintFld = "Consolidated"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReintFld = gReintFld
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try

                    End If


                    ' The default sheets are deleted after the loads, because Excel cannot delete
                    ' the last sheet of a workbook, and with DisplayAlerts off Delete asks for no
                    ' confirmation. One Try covers all three deletes, so if Sheet1 is missing,
                    ' Sheet2 and Sheet3 are not deleted either.
                    Try
                        Globals.ThisAddIn.Application.Sheets("Sheet1").Delete()
                        Globals.ThisAddIn.Application.Sheets("Sheet2").Delete()
                        Globals.ThisAddIn.Application.Sheets("Sheet3").Delete()
                    Catch
                    End Try


                    ' Include_Index_Sheets runs only in the new-workbook branches, after the
                    ' default sheets have been removed.
                    Include_Index_Sheets()

                End If

                ' This is the normal end of the branch; it restores the cursor and the Excel
                ' settings changed at the start of the run and ends the progress bar.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            Catch
                ' Any exception that escapes the branch lands here. The form is closed again,
                ' Excel is restored and the error text is shown. Failures inside an option block
                ' do not reach this Catch, because their own empty Catch takes them.
                Me.Close()
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                ' Err.Description holds the message of the exception caught here, since VB sets
                ' the Err object when a Catch block is entered.
                MessageBox.Show(Err.Description, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End Try

            ' These lines run after both the normal path and the Catch, so alerts and screen
            ' updating are on whichever way the Try ended.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        ElseIf Rb_2_Auto.Checked = True Then

            ' The auto branch follows the same flow as the user branch, but the secondary file,
            ' secondary field and primary field come from the Auto_ controls. The matching-field
            ' list and the select-field lists are the same controls as above.
            Try

                ' A blank Auto_cboJoinSecFiles text compares equal to Nothing and stops the run,
                ' with the progress bar ended first.
                If Auto_cboJoinSecFiles.Text = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please select the secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub

                End If

                ' Secondary field check on Auto_lstJoinSecFlds; the run stops when no item is
                ' selected.
                If Auto_lstJoinSecFlds.SelectedItem = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please select the secondary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                End If

                ' Primary field check on Auto_lstJoinPriFlds, using the same steps as the other
                ' checks.
                If Auto_lstJoinPriFlds.SelectedItem = Nothing Then
                    EndProgressBar()
                    MessageBox.Show("Please select the primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                End If

                ' The matching-field check reads lstJoinMatchingFlds, the same list the user
                ' branch checks, not an Auto_ list.
                If lstJoinMatchingFlds.Items.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("Please set the matching field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = DialogResult.None
                    Exit Sub
                End If


                ' The names are bracketed as in the user branch; "Cust ID" selected in
                ' Auto_lstJoinPriFlds gives gReFirstFld "[Cust ID]".
                gReFirstFld = "[" & Auto_lstJoinPriFlds.SelectedItem & "]"
                gReSecFld = "[" & Auto_lstJoinSecFlds.SelectedItem & "]"

                ' The period type is set as in the user branch and stays unchanged if neither
                ' Details nor Summary is checked.
                Try
                    If Rb_Details.Checked = True Then
                        gRePeriodType = "Details"
                    ElseIf Rb_Summary.Checked = True Then
                        gRePeriodType = "Summary"
                    End If
                Catch
                End Try

                ' gReintFld is cleared again before the per-option labels are assigned below.
                gReintFld = Nothing

                ' An exception anywhere in the list building is dropped by the empty Catch, and
                ' the run carries on with whatever the lists hold at that point.
                Try
                    ' The select lists are built as in the user branch, so a checked "Amt" gives
                    ' "pf.[Amt] As [p_Amt]" and "sf.[Amt] As [s_Amt]".
                    If Rb_Details.Checked = True Then
                        ' Each checked primary item adds one "pf.[name] As [p_name]," piece in
                        ' display order.
                        For kk = 0 To Lst_SF_2_PriFld.Items.Count - 1
                            If Lst_SF_2_PriFld.GetItemChecked(kk) = True Then
                                gReMinVal1 = gReMinVal1 & "pf.[" & Lst_SF_2_PriFld.Items(kk).ToString & "] As [p_" & Lst_SF_2_PriFld.Items(kk).ToString & "],"
                            End If
                        Next
                        ' The trailing comma is removed. This throws into the Catch only when
                        ' nothing was checked and the value is still Nothing.
                        gReMinVal1 = gReMinVal1.TrimEnd(",")

                        ' Each checked secondary item adds one "sf.[name] As [s_name]," piece.
                        For k = 0 To Lst_SF_2_SecFld.Items.Count - 1
                            If Lst_SF_2_SecFld.GetItemChecked(k) = True Then
                                gReMaxVal1 = gReMaxVal1 & "sf.[" & Lst_SF_2_SecFld.Items(k).ToString & "] As [s_" & Lst_SF_2_SecFld.Items(k).ToString & "],"
                            End If
                        Next
                        ' After the trim, a single checked "Qty" leaves "sf.[Qty] As [s_Qty]" at
                        ' the end of gReMaxVal1.
                        gReMaxVal1 = gReMaxVal1.TrimEnd(",")

                    ElseIf Rb_Summary.Checked = True Then

                        ' The Summary loops here match the Details loops above item for item.
                        For kki = 0 To Lst_SF_2_PriFld.Items.Count - 1
                            If Lst_SF_2_PriFld.GetItemChecked(kki) = True Then
                                gReMinVal1 = gReMinVal1 & "pf.[" & Lst_SF_2_PriFld.Items(kki).ToString & "] As [p_" & Lst_SF_2_PriFld.Items(kki).ToString & "],"
                            End If
                        Next
                        ' The trailing comma is trimmed, with the same Nothing case as in Details.
                        gReMinVal1 = gReMinVal1.TrimEnd(",")

                        ' The Summary secondary list is built from Lst_SF_2_SecFld, as in every
                        ' other branch.
                        For ki = 0 To Lst_SF_2_SecFld.Items.Count - 1
                            If Lst_SF_2_SecFld.GetItemChecked(ki) = True Then
                                gReMaxVal1 = gReMaxVal1 & "sf.[" & Lst_SF_2_SecFld.Items(ki).ToString & "] As [s_" & Lst_SF_2_SecFld.Items(ki).ToString & "],"
                            End If
                        Next
                        ' Only trailing commas go; the separators between items remain.
                        gReMaxVal1 = gReMaxVal1.TrimEnd(",")
                    End If

                Catch
                End Try

                ' The current file number is taken for the audit copies, as in the user branch.
                gReTblNo = gCurrentFileNo


                Try
                    Dim Val1 As String = Nothing
                    Dim Val2 As String = Nothing
                    Val1 = gReFirstFld.Replace("[", "")
                    Val1 = Val1.Replace("]", "")
                    Val2 = gReSecFld.Replace("[", "")
                    Val2 = Val2.Replace("]", "")
                Catch ex As Exception

                End Try

                ' As in the user branch, the cursor is reset and the formula bar is shown before
                ' the form closes.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Globals.ThisAddIn.Application.DisplayFormulaBar = True
                ' The method continues after Close and still reads this form's radio buttons,
                ' checkboxes and workbook name below.
                Me.Close()
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

                ' The same GFName value is used as in the user branch.
                GFName = "Link Analysis Two"

                ' The existing-workbook runs for the auto branch use the same eight option blocks
                ' in the same order.
                If Rb_ExistingWorkbook.Checked = True Then

                    If Chk_FullyMatched.Checked = True Then
                        Try
                            ' The label is set before the audit copies and before
                            ' FrmResultsEarlyBinding, as in every option block.
                            gReintFld = "Fully Matched"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo
                            ' In template mode (eCTemp "Yes" in any case) no data is loaded for
                            ' this option.
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    ' cDs is consulted only when this returns True.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If
                                    EndProgressBar()
                                End With

                                ' Only the Fully Matched blocks reset the form's own cursor here.
                                Me.Cursor = Cursors.Default
                            End If

                        Catch
                        End Try

                    End If

                    If Chk_Only_In_Primary.Checked = True Then

                        Try

                            ' Only In Primary follows Fully Matched, and its failures are
                            ' contained by its own empty Catch.
                            gReintFld = "Only In Primary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    ' A False result skips the load and moves on to the next
                                    ' checked option.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If


                    If Chk_Only_In_Secondary.Checked = True Then

                        Try
                            ' Only In Secondary uses the same copy, template and load steps.
                            gReintFld = "Only In Secondary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    If Chk_Avl_Pri_NotIn_Sec.Checked = True Then

                        Try
                            ' Avl In Primary Not In Secondary uses the same steps with its own
                            ' label.
                            gReintFld = "Avl In Primary Not In Secondary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    If Chk_Avl_Sec_NotIn_Pri.Checked = True Then

                        Try
                            ' Avl In Secondary Not In Primary runs fifth.
                            gReintFld = "Avl In Secondary Not In Primary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        ' An empty first table in cDs selects
                                        ' Load_to_Excel_Sheet_Emp.
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    If Chk_NotMatched.Checked = True Then
                        Try
                            ' Not Matched copies the six common audit values but not gReMaxVal.
                            gReintFld = "Not Matched"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)

                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()
                                End With

                            End If

                        Catch
                        End Try

                    End If

                    If Chk_PartiallyMatched.Checked = True Then
                        Try
                            ' Partially Matched copies ALgReMaxVal and ALgReintFld in addition to
                            ' the common values.
                            gReintFld = "Partially Matched"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReintFld = gReintFld
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    ' This run sees "Partially Matched" in both gReintFld and
                                    ' ALgReintFld.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If


                    If Chk_Consolidated.Checked = True Then
                        Try
                            ' Consolidated is the last option run in the existing workbook.
                            gReintFld = "Consolidated"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReintFld = gReintFld
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            ' In template mode this adds the last log entry for the run, under the
                            ' temp_GFunName set here.
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try

                    End If

                End If

                ' The new-workbook path for the auto branch creates and saves the file before the
                ' option runs, as in the user branch.
                If Rb_NewWorkbook.Checked = True Then
                    Dim Filepath = Txt_Selectedpath.Text & "\"
                    Dim FileName = Txt_TempName.Text & ".xlsx"

                    ' The added workbook becomes active, so ActiveWorkbook below refers to it.
                    Globals.ThisAddIn.Application.Workbooks.Add()

                    ' The workbook is saved under the name checked at the start, in .xlsx format,
                    ' with no backup copy.
                    Globals.ThisAddIn.Application.ActiveWorkbook.SaveAs(Filepath & FileName, Excel.XlFileFormat.xlOpenXMLWorkbook, CreateBackup:=False, AccessMode:=Excel.XlSaveAsAccessMode.xlNoChange)

                    If Chk_FullyMatched.Checked = True Then
                        Try
                            ' The runs start in the new workbook with Fully Matched.
                            gReintFld = "Fully Matched"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    ' When the result is True, the row count of the first table in
                                    ' cDs picks the loader.
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()
                                End With

                                ' The form's own cursor is reset only after Fully Matched.
                                Me.Cursor = Cursors.Default
                            End If

                        Catch
                        End Try

                    End If


                    If Chk_Only_In_Primary.Checked = True Then
                        Try
                            ' Only In Primary is second here, too.
                            gReintFld = "Only In Primary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    If Chk_Only_In_Secondary.Checked = True Then
                        Try
                            ' Only In Secondary runs third.
                            gReintFld = "Only In Secondary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    If Chk_Avl_Pri_NotIn_Sec.Checked = True Then
                        Try
                            ' Avl In Primary Not In Secondary runs fourth.
                            gReintFld = "Avl In Primary Not In Secondary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    If Chk_Avl_Sec_NotIn_Pri.Checked = True Then
                        Try
                            ' Avl In Secondary Not In Primary runs fifth.
                            gReintFld = "Avl In Secondary Not In Primary"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    If Chk_NotMatched.Checked = True Then
                        Try
                            ' Not Matched runs sixth, without the gReMaxVal copy.
                            gReintFld = "Not Matched"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo
                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()
                                End With

                            End If

                        Catch
                        End Try

                    End If

                    If Chk_PartiallyMatched.Checked = True Then
                        Try
                            ' Partially Matched runs seventh with the extra copies.
                            gReintFld = "Partially Matched"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReintFld = gReintFld
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try
                    End If

                    If Chk_Consolidated.Checked = True Then
                        Try
                            ' Consolidated runs last with the extra copies.
                            gReintFld = "Consolidated"
                            EmptyAuditLogVariables()
                            ALgReFirstFld = gReFirstFld
                            ALgReSecFld = gReSecFld
                            ALgReMinVal = gReMinVal
                            ALgReMaxVal = gReMaxVal
                            ALgRePeriodType = gRePeriodType
                            ALgReIncrVal = gReIncrVal
                            ALgReActualcond = gReActualcond
                            ALgReCondtoDisp = gReCondtoDisp
                            ALgReintFld = gReintFld
                            ALgReRngFrom = gReRngFrom
                            ALgReRngTo = gReRngTo
                            ALgReTblNo = gReTblNo

                            If eCTemp = "Yes" Then
                                temp_GFunName = "Relate- Join Files"
                                AddTo_TemplateLog(1)
                            Else
                                Dim frm As New FrmNavigate
                                STartProgressBar()
                                With frm
                                    If FrmResultsEarlyBinding() = True Then
                                        If cDs.Tables(0).Rows.Count = 0 Then
                                            Load_to_Excel_Sheet_Emp()

                                        Else
                                            Load_to_Excel_Sheet()

                                        End If

                                    End If

                                    EndProgressBar()

                                End With

                            End If
                        Catch
                        End Try

                    End If

                    ' Deleting the default sheets comes after the loads, so the workbook is never
                    ' left without a sheet. A missing Sheet1 leaves the other two in place,
                    ' because one Try covers all three deletes.
                    Try
                        Globals.ThisAddIn.Application.Sheets("Sheet1").Delete()
                        Globals.ThisAddIn.Application.Sheets("Sheet2").Delete()
                        Globals.ThisAddIn.Application.Sheets("Sheet3").Delete()
                    Catch
                    End Try


                    ' The index sheets are added once, after every checked option has run.
                    Include_Index_Sheets()


                End If

                ' This is the normal end of the auto branch, which undoes the setup made before
                ' the run.
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault

            Catch
                ' Exceptions outside the option blocks come here; the form is closed, Excel is
                ' restored and the message from Err is shown.
                Me.Close()
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                MessageBox.Show(Err.Description, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End Try

            ' These lines run after both the normal and the error path of the auto branch.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        End If
        ' This runs after either branch, and it is the only step after the setup when neither
        ' Rb_2_User nor Rb_2_Auto is checked. It leaves Excel alerts and screen updating on.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub


End Class

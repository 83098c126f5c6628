' Checks the selections on this form and turns them into text held in shared globals for other
' code to read. It first builds two condition strings from the AItem globals. It then reads
' LA_TwoFiles_Flds to pick the two-file, three-file or "GrThree" layout and validates the file and
' field controls for that layout. Each failed check ends the progress bar, shows a message,
' restores Excel's cursor and sets DialogResult to None, so the form stays open for correction.
' Option Compare Text makes every string comparison here case-insensitive, including the mode
' names "Two", "Three" and "GrThree".
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports ns_AuditSoft_PRISAREXTabForm
Imports System.Data.OleDb
Imports System.IO
Imports System.Security.Permissions
Imports System.Data.DataSet
Imports ns_ucCommon
Partial Public Class Frm_LinkAnalysis_SelectFiles
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the selections for the current mode ("Two", "Three" or "GrThree" in
    ''' LA_TwoFiles_Flds) and stores the join fields, display columns and conditions in globals. Any
    ''' exception lands in the outer Catch, which skips Me.Close and leaves the dialog open after
    ''' showing the error message.
    ''' </summary>
    Private Sub Btn_Ok_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Ok.Click
        ' Validation failures exit early with Exit Sub. Only exceptions reach the outer Catch at
        ' the end.
        Try
            ' Runs before any of the string globals below are appended to with "&".
            GlobalVariable1.EmptyGlobalVariables()
            ' Strips a trailing " or " joiner from AItem4. "a=1 or " goes to "a=1 or", then "a=1
            ' o", then "a=1 ", then "a=1". Each TrimEnd removes every trailing copy of its
            ' character, not just one. If AItem4 is Nothing, TrimEnd throws, the empty Catch
            ' swallows it, and AItem4 stays Nothing for the If below.
            Try
                AItem4 = AItem4.TrimEnd(" ")
                AItem4 = AItem4.TrimEnd("r")
                AItem4 = AItem4.TrimEnd("o")
                AItem4 = AItem4.TrimEnd(" ")
            Catch ex As Exception
            End Try
            ' Appends one closing parenthesis to Cond1 for each entry in GetCount, so two entries
            ' add "))". The same Cond1 then ends both GSTR2_Condition1 and GSTR2_Condition2.
            For l = 0 To GetCount.Count - 1
                Cond1 = Cond1 + ")"
            Next
            ' Comparing a String with "= Nothing" is true for both Nothing and "". That gives
            ' three cases: no AItem2 (use AItem4 alone), no AItem4 (AItem2 then AItem3), or both
            ' present.
            If AItem2 = Nothing Then
                GSTR2_Condition1 = AItem4 & Cond1
            ElseIf AItem4 = Nothing Then
                GSTR2_Condition1 = AItem2 & AItem3 & Cond1
            Else
                ' With AItem2 "X", AItem4 "Y", AItem3 "Z" and Cond1 ")", the result is "XY or Z)".
                ' The " or " is inserted only in this branch.
                GSTR2_Condition1 = AItem2 & AItem4 & " or " & AItem3 & Cond1
            End If
            ' Same trailing " or " removal as for AItem4, this time for AItem7, which feeds the
            ' second condition.
            Try
                AItem7 = AItem7.TrimEnd(" ")
                AItem7 = AItem7.TrimEnd("r")
                AItem7 = AItem7.TrimEnd("o")
                AItem7 = AItem7.TrimEnd(" ")
            Catch ex As Exception
            End Try
            ' Mirrors the three-way choice above, using AItem5, AItem7 and AItem6 to build
            ' GSTR2_Condition2.
            If AItem5 = Nothing Then
                GSTR2_Condition2 = AItem7 & Cond1
            ElseIf AItem7 = Nothing Then
                GSTR2_Condition2 = AItem5 & AItem6 & Cond1
            Else
                GSTR2_Condition2 = AItem5 & AItem7 & " or " & AItem6 & Cond1
            End If
            ' There is no Else branch. A mode value other than the three handled here skips all
            ' checks and goes straight to Me.Close, with only the two conditions stored.
            If LA_TwoFiles_Flds = "Two" Then

                ' The Auto and User radio buttons choose which set of combo and list controls is
                ' validated and read.
                If Rb_2_Auto.Checked = True Then
                    ' The automatic two-file path records "Matched". The user-defined two-file
                    ' path records "UnMatched".
                    LA_Matched = "Matched"

                    ' The secondary file is checked through the combo's Text. The primary combo is
                    ' not checked here and is read later through SelectedItem.
                    If (Auto_cboJoinSecFiles.Text = Nothing) Then
                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        ' In WinForms, setting DialogResult back to None stops a modal form from
                        ' closing after this handler returns.
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If Auto_lstJoinSecFlds.SelectedItem = Nothing Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the secondary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If Auto_lstJoinPriFlds.SelectedItem = Nothing Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    ' Every mode requires at least one entry in lstJoinMatchingFlds, whichever
                    ' radio button is chosen.
                    If lstJoinMatchingFlds.Items.Count = 0 Then
                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please set the matching field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    Try
                        ' This builds the primary display columns, each prefixed "p_" so they stay
                        ' distinct from the secondary "s_" columns. For example, checked Amount
                        ' and Date give "pf.[Amount] As [p_Amount],pf.[Date] As [p_Date]".
                        For l = 0 To Lst_SF_2_PriFld.Items.Count - 1
                            If Lst_SF_2_PriFld.GetItemChecked(l) = True Then
                                gReMinVal1 = gReMinVal1 & "pf.[" & Lst_SF_2_PriFld.Items(l).ToString & "] As [p_" & Lst_SF_2_PriFld.Items(l).ToString & "],"
                            End If
                        Next
                        ' Removes the trailing comma left by the loop. If no item is checked,
                        ' gReMinVal1 keeps whatever it held before the loop.
                        gReMinVal1 = gReMinVal1.TrimEnd(",")
                    Catch ex As Exception
                    End Try
                    ' The secondary columns use their own Try. An exception while building the
                    ' primary list therefore does not stop this list from being built.
                    Try
                        For l = 0 To Lst_SF_2_SecFld.Items.Count - 1
                            If Lst_SF_2_SecFld.GetItemChecked(l) = True Then
                                gReMaxVal1 = gReMaxVal1 & "sf.[" & Lst_SF_2_SecFld.Items(l).ToString & "] As [s_" & Lst_SF_2_SecFld.Items(l).ToString & "],"
                            End If
                        Next
                        gReMaxVal1 = gReMaxVal1.TrimEnd(",")
                    Catch ex As Exception
                    End Try
                    ' Square brackets let field names with spaces work as identifiers. Selecting
                    ' "Invoice No" gives "[Invoice No]".
                    gReFirstFld = "[" & Auto_lstJoinPriFlds.SelectedItem & "]"
                    gReSecFld = "[" & Auto_lstJoinSecFlds.SelectedItem & "]"
                    ' ToString throws if no primary file is selected. The outer Catch then shows
                    ' the message and leaves the form open.
                    tabname = Auto_cboJoinPriFiles.SelectedItem.ToString
                    setabname = Auto_cboJoinSecFiles.SelectedItem.ToString

                ElseIf Rb_2_User.Checked = True Then
                    ' The two-file user path differs from the automatic one only in this flag and
                    ' in the controls it reads.
                    LA_Matched = "UnMatched"

                    If cboJoinSecFiles.Text = Nothing Then
                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If lstJoinSecFlds.SelectedItem = Nothing Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the secondary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If lstJoinPriFlds.SelectedItem = Nothing Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the primary field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If lstJoinMatchingFlds.Items.Count = 0 Then
                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please set the matching field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    ' Here both column lists share one Try. An exception in the primary loop skips
                    ' the secondary loop, and gReMaxVal1 is left as it was.
                    Try
                        For l = 0 To Lst_SF_2_PriFld.Items.Count - 1
                            If Lst_SF_2_PriFld.GetItemChecked(l) = True Then
                                gReMinVal1 = gReMinVal1 & "pf.[" & Lst_SF_2_PriFld.Items(l).ToString & "] As [p_" & Lst_SF_2_PriFld.Items(l).ToString & "],"
                            End If
                        Next
                        gReMinVal1 = gReMinVal1.TrimEnd(",")
                        For l = 0 To Lst_SF_2_SecFld.Items.Count - 1
                            If Lst_SF_2_SecFld.GetItemChecked(l) = True Then
                                gReMaxVal1 = gReMaxVal1 & "sf.[" & Lst_SF_2_SecFld.Items(l).ToString & "] As [s_" & Lst_SF_2_SecFld.Items(l).ToString & "],"
                            End If
                        Next
                        gReMaxVal1 = gReMaxVal1.TrimEnd(",")
                    Catch ex As Exception

                    End Try
                    ' Same bracketing as the automatic path, but read from the user-defined join
                    ' lists.
                    gReFirstFld = "[" & lstJoinPriFlds.SelectedItem & "]"
                    gReSecFld = "[" & lstJoinSecFlds.SelectedItem & "]"
                    tabname = cboJoinPriFiles.SelectedItem.ToString
                    setabname = cboJoinSecFiles.SelectedItem.ToString
                End If

            ElseIf LA_TwoFiles_Flds = "Three" Then

                ' The three-file layout needs a sheet and a field for the primary, secondary and
                ' third files, checked in that order.
                If Rb_3_Auto.Checked = True Then
                    ' Both three-file paths record "Matched".
                    LA_Matched = "Matched"

                    ' OrElse short-circuits, so ToString is never called on a missing selection.
                    ' An item whose text is empty also fails the check.
                    If (Cbo_PriSht_Auto.SelectedItem Is Nothing OrElse Cbo_PriSht_Auto.SelectedItem.ToString = Nothing) Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    ' This check is on the primary field list, although its message repeats the
                    ' wording of the primary file check.
                    If (Lst_PriFld_Auto.SelectedItem = Nothing) Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If (Cbo_SecSht_Auto.SelectedItem Is Nothing OrElse Cbo_SecSht_Auto.SelectedItem.ToString = Nothing) Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    ' Secondary field check. Like the primary one, it shares its message with the
                    ' sheet check.
                    If (Lst_SecFld_Auto.SelectedItem = Nothing) Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If (Cbo_3WaySht_Auto.SelectedItem Is Nothing OrElse Cbo_3WaySht_Auto.SelectedItem.ToString = Nothing) Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the third file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    ' The third file's field must be chosen before the form can close.
                    If (Lst_3WayFld_Auto.SelectedItem = Nothing) Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the third file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If lstJoinMatchingFlds.Items.Count = 0 Then
                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please set the matching field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    ' The primary and secondary columns use the same "p_" and "s_" aliases as in
                    ' the two-file layout. This keeps the global formats the same in both layouts.
                    Try
                        For l = 0 To Lst_SF_3_PriFld.Items.Count - 1
                            If Lst_SF_3_PriFld.GetItemChecked(l) = True Then
                                gReMinVal1 = gReMinVal1 & "pf.[" & Lst_SF_3_PriFld.Items(l).ToString & "] As [p_" & Lst_SF_3_PriFld.Items(l).ToString & "],"
                            End If
                        Next
                        gReMinVal1 = gReMinVal1.TrimEnd(",")
                        For l = 0 To Lst_SF_3_SecFld.Items.Count - 1
                            If Lst_SF_3_SecFld.GetItemChecked(l) = True Then
                                gReMaxVal1 = gReMaxVal1 & "sf.[" & Lst_SF_3_SecFld.Items(l).ToString & "] As [s_" & Lst_SF_3_SecFld.Items(l).ToString & "],"
                            End If
                        Next
                        gReMaxVal1 = gReMaxVal1.TrimEnd(",")
                        ' The third sheet's columns go into SecFldToDisplay with the "tf." and
                        ' "t_" prefixes, so "Ref" becomes "tf.[Ref] As [t_Ref]".
                        For l = 0 To Lst_SF_3_ThdFld.Items.Count - 1
                            If Lst_SF_3_ThdFld.GetItemChecked(l) = True Then
                                SecFldToDisplay = SecFldToDisplay & "tf.[" & Lst_SF_3_ThdFld.Items(l).ToString & "] As [t_" & Lst_SF_3_ThdFld.Items(l).ToString & "],"
                            End If
                        Next
                        SecFldToDisplay = SecFldToDisplay.TrimEnd(",")
                    Catch ex As Exception

                    End Try
                    ' In both three-file paths, only the primary and secondary join fields are
                    ' written to gReFirstFld and gReSecFld.
                    gReFirstFld = "[" & Lst_PriFld_Auto.SelectedItem & "]"
                    gReSecFld = "[" & Lst_SecFld_Auto.SelectedItem & "]"
                    tabname = Cbo_PriSht_Auto.SelectedItem.ToString
                    setabname = Cbo_SecSht_Auto.SelectedItem.ToString
                    ' ThdTable receives the third sheet name. Only the three-file paths set it.
                    ThdTable = Cbo_3WaySht_Auto.SelectedItem.ToString

                ElseIf Rb_3_User.Checked = True Then
                    ' Unlike the two-file user path, the three-file user path also records
                    ' "Matched".
                    LA_Matched = "Matched"

                    ' Same validation order as the automatic three-file path, applied to the
                    ' controls without the "_Auto" suffix.
                    If (Cbo_PriSht.SelectedItem Is Nothing OrElse Cbo_PriSht.SelectedItem.ToString = Nothing) Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If (Lst_PriFld.SelectedItem = Nothing) Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If (Cbo_SecSht.SelectedItem Is Nothing OrElse Cbo_SecSht.SelectedItem.ToString = Nothing) Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If (Lst_SecFld.SelectedItem = Nothing) Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the secondary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If (Cbo_3WaySht.SelectedItem Is Nothing OrElse Cbo_3WaySht.SelectedItem.ToString = Nothing) Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the third file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    ' Third field check for the user-defined three-file path.
                    If (Lst_3WayFld.SelectedItem = Nothing) Then

                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please select the third file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    If lstJoinMatchingFlds.Items.Count = 0 Then
                        GlobalVariable1.EndProgressBar()
                        MessageBox.Show("Please set the matching field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                    ' All three column lists share one Try. A failure in an earlier loop leaves
                    ' the later globals unchanged.
                    Try
                        For l = 0 To Lst_SF_3_PriFld.Items.Count - 1
                            If Lst_SF_3_PriFld.GetItemChecked(l) = True Then
                                gReMinVal1 = gReMinVal1 & "pf.[" & Lst_SF_3_PriFld.Items(l).ToString & "] As [p_" & Lst_SF_3_PriFld.Items(l).ToString & "],"
                            End If
                        Next
                        gReMinVal1 = gReMinVal1.TrimEnd(",")
                        For l = 0 To Lst_SF_3_SecFld.Items.Count - 1
                            If Lst_SF_3_SecFld.GetItemChecked(l) = True Then
                                gReMaxVal1 = gReMaxVal1 & "sf.[" & Lst_SF_3_SecFld.Items(l).ToString & "] As [s_" & Lst_SF_3_SecFld.Items(l).ToString & "],"
                            End If
                        Next
                        gReMaxVal1 = gReMaxVal1.TrimEnd(",")
                        For l = 0 To Lst_SF_3_ThdFld.Items.Count - 1
                            If Lst_SF_3_ThdFld.GetItemChecked(l) = True Then
                                SecFldToDisplay = SecFldToDisplay & "tf.[" & Lst_SF_3_ThdFld.Items(l).ToString & "] As [t_" & Lst_SF_3_ThdFld.Items(l).ToString & "],"
                            End If
                        Next
                        SecFldToDisplay = SecFldToDisplay.TrimEnd(",")
                    Catch ex As Exception

                    End Try
                    ' Reads the user-defined lists. Their values replace whatever the automatic
                    ' controls would have supplied.
                    gReFirstFld = "[" & Lst_PriFld.SelectedItem & "]"
                    gReSecFld = "[" & Lst_SecFld.SelectedItem & "]"
                    tabname = Cbo_PriSht.SelectedItem.ToString
                    setabname = Cbo_SecSht.SelectedItem.ToString
                    ThdTable = Cbo_3WaySht.SelectedItem.ToString
                End If

            ElseIf LA_TwoFiles_Flds = "GrThree" Then

                ' The three checks are one ElseIf chain, so only the first failing condition is
                ' reported. Here an empty selection is tested against "" rather than Nothing.
                If cboAppendPrimaryFile.SelectedItem Is Nothing OrElse cboAppendPrimaryFile.SelectedItem.ToString = "" Then
                    GlobalVariable1.EndProgressBar()
                    MessageBox.Show("Please select the primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                ElseIf lstRelationAppendFiles.SelectedItem = Nothing Then
                    GlobalVariable1.EndProgressBar()
                    MessageBox.Show("Please select the primary file", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                ElseIf lstJoinMatchingFlds.Items.Count = 0 Then
                    GlobalVariable1.EndProgressBar()
                    MessageBox.Show("Please set the matching field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                ' This layout writes to gReMinVal and PrimaryFields, not to gReMinVal1 or the
                ' join-field globals used by the other layouts.
                Try
                    ' Clearing first means PrimaryFields holds only the fields from this click,
                    ' even if the button is pressed again.
                    GlobalVariable1.PrimaryFields.Clear()
                    For I = 0 To lstRelationAppendFiles.Items.Count - 1
                        ' Each listed field becomes one aliased column and one PrimaryFields
                        ' entry, in list order. Lower-case "as" matches the "As" used elsewhere
                        ' because SQL keywords are not case-sensitive.
                        gReMinVal = gReMinVal + "pf.[" & lstRelationAppendFiles.Items(I).ToString & "] as [p_" & lstRelationAppendFiles.Items(I).ToString & "],"
                        GlobalVariable1.PrimaryFields.Add(lstRelationAppendFiles.Items(I).ToString)
                    Next

                    gReMinVal = gReMinVal.TrimEnd(",")
                Catch ex As Exception

                End Try

                ' AryLinkAnalysis is rebuilt from the checked items only, in their displayed
                ' order. If nothing is checked, it is left empty.
                GlobalVariable1.AryLinkAnalysis.Clear()
                For I = 0 To ChkLB_AppendFiles.CheckedItems.Count - 1
                    GlobalVariable1.AryLinkAnalysis.Add(ChkLB_AppendFiles.CheckedItems(I).ToString)
                Next

            End If

            ' Reached only when every check for the active layout passed, or when the mode matched
            ' none of the three.
            Me.Close()

        Catch ex As Exception
            ' Handles the unexpected exceptions that the inner empty Catch blocks do not absorb,
            ' such as ToString on a missing combo selection. The user sees the exception text, and
            ' the form stays open.
            GlobalVariable1.EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
        End Try

    End Sub
End Class

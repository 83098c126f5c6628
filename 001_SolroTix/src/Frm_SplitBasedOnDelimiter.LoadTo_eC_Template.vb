' Builds the settings for a split-by-delimiter action in an Office add-in. The event handlers keep
' dependent controls visible or enabled to match the chosen options, and LoadTo_eC_Template checks
' those choices and writes them into shared global variables. That method calls
' EmptyGlobalVariables and EmptyAuditLogVariables first, then fills the gRe globals from either
' the single-column branch or the multiple-column branch. It copies those values into the matching
' ALg globals and, when eCTemp is "Yes", logs the step through AddTo_TemplateLog. Option Compare
' Text makes every = string test here ignore case, including the "Others" checks.
Option Compare Text

Partial Public Class Frm_SplitBasedOnDelimiter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the index of the first element that contains SearchString, or -1. An empty array
    ''' gives -1. An empty SearchString matches any non-empty list at index 0, because IndexOf of ""
    ''' returns 0.
    ''' </summary>
    Public Function FindFirst(ByVal SearchString As String, ByVal StringList As String()) As Integer
        ' Search For String and if found return the array index.
        ' Loop through the array
        Dim x As Integer
        For x = 0 To StringList.Count - 1
            ' Substring test that ignores case (the callers lower-case the list)
            If StringList(x).IndexOf(SearchString, StringComparison.OrdinalIgnoreCase) >= 0 Then
                Exit For
            End If
        Next
        ' After a For loop runs to the end without Exit For, x equals StringList.Count, so this
        ' test tells a match from no match. The test ignores case and matches substrings, so the
        ' first element that merely includes SearchString is returned: "ab" finds "cab" at index 0
        ' in {"cab","ab"}.
        If x < StringList.Count Then
            'If String found then return array index.
            Return x
        Else
            'Not Found.  Array goes from 0 to Length - 1.  So return -1.
            Return -1
        End If
    End Function

    Private Sub cbo_SplitValue_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_SplitValue.SelectedIndexChanged
        ' The free-text delimiter box is usable only for "Others". Any preset choice disables it,
        ' but its text stays and is read only when "Others" is selected.
        If cbo_SplitValue.SelectedItem = "Others" Then
            tb_SplitValue.Enabled = True
        Else
            tb_SplitValue.Enabled = False
        End If
    End Sub

    Private Sub rb_Same_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Same.CheckedChanged
        ' Only the newly checked button acts. Because rb_Different_CheckedChanged shows the group
        ' when checked, together the two handlers keep the second-delimiter group visible only for
        ' different delimiters.
        If rb_Same.Checked = True Then
            grp_SelectDelimiter.Visible = False
        End If
    End Sub

    Private Sub rb_Different_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Different.CheckedChanged
        If rb_Different.Checked = True Then
            grp_SelectDelimiter.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Clears the modified flag, then turns alerts and screen updating back on for the host
    ''' application. Those lines still run after Close, because Close returns to this handler.
    ''' </summary>
    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()


        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub chk_FillFromAbove_CheckedChanged(sender As Object, e As EventArgs) Handles chk_FillFromAbove.CheckedChanged
        ' Checking the option ticks every column in the list, and unchecking clears them all.
        ' Individual ticks set by hand are overwritten either way.
        If chk_FillFromAbove.Checked = True Then
            SelectAll(chkl_SelectFillFromAboveCols)
        Else
            UnSelectAll(chkl_SelectFillFromAboveCols)
        End If
    End Sub

    Private Sub cb_SelectDelimType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_SelectDelimType.SelectedIndexChanged
        ' Mirrors cbo_SplitValue: the second-delimiter text box is enabled only while "Others" is
        ' the second delimiter type.
        If cb_SelectDelimType.SelectedItem = "Others" Then
            txt_SecondDelim.Enabled = True
        Else
            txt_SecondDelim.Enabled = False
        End If
    End Sub

    Private Sub rb_Single_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Single.CheckedChanged
        ' The maximum-splits label and spinner are shown only for the single option.
        ' rb_Multiple_CheckedChanged hides them again.
        If rb_Single.Checked = True Then
            lbl_MaxNoOfSplits.Visible = True
            NumericUpDown1.Visible = True
        End If
    End Sub

    Private Sub rb_Multiple_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Multiple.CheckedChanged
        If rb_Multiple.Checked = True Then
            lbl_MaxNoOfSplits.Visible = False
            NumericUpDown1.Visible = False
        End If
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        ' The spinner value is copied into the text box as text, for example 3 becomes "3".
        ' LoadTo_eC_Template reads the count from this box with CInt, not from the spinner.
        txt_MaxNoOfSplits.Text = Nothing
        txt_MaxNoOfSplits.Text = NumericUpDown1.Value
    End Sub

    Private Sub rb_singleColumn_CheckedChanged(sender As Object, e As EventArgs) Handles rb_singleColumn.CheckedChanged
        ' The type group is enabled for single-column mode and disabled by
        ' rb_MultipleColumn_CheckedChanged.
        If rb_singleColumn.Checked = True Then
            grp_Type.Enabled = True
        End If
    End Sub

    Private Sub rb_MultipleColumn_CheckedChanged(sender As Object, e As EventArgs) Handles rb_MultipleColumn.CheckedChanged
        If rb_MultipleColumn.Checked = True Then
            ' Each switch into multiple-column mode opens the column and delimiter picker as a
            ' modal dialog, so this handler waits until it closes.
            grp_Type.Enabled = False
            Dim objFrm As New frm_SelectmultiplecolumnsforDelimiter


            objFrm.ShowDialog()
        End If
    End Sub

    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        ' The help file depends on which product state flag is set, with BI checked before TS; the
        ' topic is the same for all three. Any exception from ShowHelp is swallowed, so a missing
        ' help file fails silently.
        Try
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ByDilimiter.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ByDilimiter.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ByDilimiter.html")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Validates the form and stores the split settings in globals. Each failed check shows a
    ''' message and exits before any gRe value is written. Exceptions, such as CInt failing on a
    ''' non-numeric max-splits text, are swallowed by the outer Catch, leaving the ALg copies and
    ''' the template log untouched.
    ''' </summary>
    Private Sub LoadTo_eC_Template()
        Try
            EmptyGlobalVariables()
            EmptyAuditLogVariables()
            Try
                If rb_singleColumn.Checked = True Then
                    ' A combo box with no selection yields Nothing, and VB compares Nothing as
                    ' equal to "". So an empty selection and the placeholder text are both
                    ' rejected.
                    If cbo_InputValue.SelectedItem = Nothing Or cbo_InputValue.SelectedItem = "--Please select Column Name--" Then
                        MessageBox.Show("Please select the column to split.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    If cbo_SplitValue.SelectedItem = Nothing Then
                        MessageBox.Show("Please select the delimiter.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    If cbo_SplitValue.SelectedItem = "Others" And tb_SplitValue.Text = "" Then
                        MessageBox.Show("Please enter the delimiter.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    ' With no second delimiter type selected, SelectedItem is Nothing, which
                    ' equals "" here, so the message is shown.
                    If rb_Different.Checked = True And cb_SelectDelimType.SelectedItem = "" Then
                        MessageBox.Show("Please select the second delimiter.", "eCAAT,", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    gReintFld = "single"
                    gReFirstFld = cbo_InputValue.SelectedItem.ToString
                    gReMinVal = Nothing
                    ' Turns the display label into the delimiter text, for example "Comma(,)"
                    ' becomes ",". "Others" takes whatever was typed, which may be several
                    ' characters. A label not listed leaves gReMinVal as Nothing.
                    If cbo_SplitValue.SelectedItem.ToString = "Semi colon(;)" Then
                        gReMinVal = ";"
                    ElseIf cbo_SplitValue.SelectedItem.ToString = "Colon(:)" Then
                        gReMinVal = ":"
                    ElseIf cbo_SplitValue.SelectedItem.ToString = "Comma(,)" Then
                        gReMinVal = ","
                    ElseIf cbo_SplitValue.SelectedItem.ToString = "Space" Then
                        gReMinVal = " "
                    ElseIf cbo_SplitValue.SelectedItem.ToString = "Back Slash(\)" Then
                        gReMinVal = "\"
                    ElseIf cbo_SplitValue.SelectedItem.ToString = "Slash(/)" Then
                        gReMinVal = "/"
                    ElseIf cbo_SplitValue.SelectedItem.ToString = "Hyphen(-)" Then
                        gReMinVal = "-"
                    ElseIf cbo_SplitValue.SelectedItem.ToString = "@" Then
                        gReMinVal = "@"
                    ElseIf cbo_SplitValue.SelectedItem.ToString = "Others" Then
                        gReMinVal = tb_SplitValue.Text.ToString
                    End If

                    gReMaxVal = Nothing

                    ' gReRngFrom and gReMaxVal are set only for different delimiters. With the
                    ' same-delimiter option, gReMaxVal stays Nothing and gReRngFrom keeps whatever
                    ' value it held.
                    If rb_Different.Checked = True Then
                        gReRngFrom = "different"
                        If cb_SelectDelimType.SelectedItem.ToString = "Semi colon(;)" Then
                            gReMaxVal = ";"
                        ElseIf cb_SelectDelimType.SelectedItem.ToString = "Colon(:)" Then
                            gReMaxVal = ":"
                        ElseIf cb_SelectDelimType.SelectedItem.ToString = "Comma(,)" Then
                            gReMaxVal = ","
                        ElseIf cb_SelectDelimType.SelectedItem.ToString = "Space" Then
                            gReMaxVal = " "
                        ElseIf cb_SelectDelimType.SelectedItem.ToString = "Back Slash(\)" Then
                            gReMaxVal = "\"
                        ElseIf cb_SelectDelimType.SelectedItem.ToString = "Slash(/)" Then
                            gReMaxVal = "/"
                        ElseIf cb_SelectDelimType.SelectedItem.ToString = "Hyphen(-)" Then
                            gReMaxVal = "-"
                        ElseIf cb_SelectDelimType.SelectedItem.ToString = "@" Then
                            gReMaxVal = "@"
                        ElseIf cb_SelectDelimType.SelectedItem.ToString = "Others" Then
                            gReMaxVal = txt_SecondDelim.Text.ToString
                        End If

                    End If
                    ' gReRngTo ends as one of "single", "single,same", "multiple" or
                    ' "multiple,same". gReIncrVal holds the split count only for single, for
                    ' example "4" becomes 4, and is Nothing for multiple.
                    If rb_Single.Checked = True Then
                        gReRngTo = "single"
                        If rb_Same.Checked = True Then
                            gReRngTo = gReRngTo + ",same"
                            gReIncrVal = CInt(txt_MaxNoOfSplits.Text)
                        Else

                            gReIncrVal = CInt(txt_MaxNoOfSplits.Text)
                        End If
                    Else
                        gReRngTo = "multiple"
                        If rb_Same.Checked = True Then
                            gReRngTo = gReRngTo + ",same"
                            gReIncrVal = Nothing
                        Else
                            gReIncrVal = Nothing
                        End If
                    End If

                    If rb_Rows.Checked = True Then
                        gReSecFld = "rows"
                        For i = 0 To chkl_SelectFillFromAboveCols.CheckedItems.Count - 1
                            ' Checked names are separated with commas and added to whatever
                            ' gRePeriodType holds on entry. The trailing comma is trimmed below,
                            ' so checking A and B adds "A,B".
                            gRePeriodType = gRePeriodType & chkl_SelectFillFromAboveCols.CheckedItems.Item(i).ToString & ","
                        Next
                        Try
                            ' TrimEnd removes every trailing comma. If gRePeriodType is still
                            ' Nothing because no column was checked, TrimEnd throws and the empty
                            ' Catch leaves it unchanged.
                            gRePeriodType = gRePeriodType.TrimEnd(",")
                        Catch ex As Exception
                        End Try
                    End If
                ElseIf rb_MultipleColumn.Checked Then
                    ' This branch never sets gReFirstFld, gReMinVal or gReMaxVal. The later ALg
                    ' copies therefore carry whatever those globals hold after
                    ' EmptyGlobalVariables.
                    gReintFld = "multiple"

                    If multiColList.Count = 0 Then

                        MessageBox.Show("Please select the columns and delimiters to perform the action.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    ' Joins the chosen column entries into ALgLowerBound, appending to its current
                    ' value. For example, {"Name","City"} gives "Name,City" after the trim.
                    For Each strar As String In multiColList

                        ALgLowerBound = ALgLowerBound & strar & ","

                    Next
                    Try
                        ALgLowerBound = ALgLowerBound.TrimEnd(",")
                    Catch ex As Exception
                    End Try

                    AlgUpperBound = TwoSelected

                    If rb_Single.Checked = True Then
                        gReRngTo = "single"
                        If rb_Same.Checked = True Then
                            gReRngTo = gReRngTo + ",same"
                            gReIncrVal = CInt(txt_MaxNoOfSplits.Text)
                        Else

                            gReIncrVal = CInt(txt_MaxNoOfSplits.Text)
                        End If
                    Else
                        gReRngTo = "multiple"
                        If rb_Same.Checked = True Then
                            gReRngTo = gReRngTo + ",same"
                            gReIncrVal = Nothing
                        Else
                            gReIncrVal = Nothing
                        End If
                    End If

                    If rb_Rows.Checked = True Then
                        gReSecFld = "rows"
                        For i = 0 To chkl_SelectFillFromAboveCols.CheckedItems.Count - 1
                            gRePeriodType = gRePeriodType & chkl_SelectFillFromAboveCols.CheckedItems.Item(i).ToString & ","
                        Next
                        Try
                            gRePeriodType = gRePeriodType.TrimEnd(",")
                        Catch ex As Exception
                        End Try
                    End If
                End If

                'copy selectfields
                Try
                    ' Builds a new list rather than clearing the old one, so gRESelFld_ToDis is a
                    ' separate snapshot of gCFAllFields. If copying fails partway, the partial
                    ' list is kept.
                    gRESelFld_ToDis = New ArrayList
                    For i = 0 To gCFAllFields.Count - 1
                        gRESelFld_ToDis.Add(gCFAllFields.Item(i))
                    Next
                Catch
                End Try

                ' The function name is stored in both ALgRechkFunc and ALgRetypofFunc. The other
                ' ALg values are copies of the gRe values set above, including gReCondtoDisp and
                ' gReActualcond, which this method never assigns.
                GFName = "SplitBy-Delimiter"
                ALgReFirstFld = gReFirstFld
                ALgReMaxVal = gReMaxVal
                ALgReIncrVal = gReIncrVal
                ALgRePeriodType = gRePeriodType
                ALgRechkFunc = GFName
                ALgRetypofFunc = GFName
                ALgReSecFld = gReSecFld
                ALgReMinVal = gReMinVal
                ALgReCondtoDisp = gReCondtoDisp
                ALgReActualcond = gReActualcond
                ALgReRngFrom = gReRngFrom
                ALgReRngTo = gReRngTo
                ALgReintFld = gReintFld


                ' The template log entry is added only when eCTemp equals "Yes", ignoring case.
                ' That happens after every ALg value has been copied.
                If eCTemp = "Yes" Then
                    temp_GFunName = "SplitBy-Delimiter"

                    AddTo_TemplateLog(1)
                End If

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using objfrm As New Frm_TipOftheDay
            objfrm.ShowDialog()
        End Using
    End Sub

End Class

' Drives a dialog that gathers settings for summarising a table by one character field, then hands
' them through shared global variables to a result-building routine and a navigation form. Load
' fills three lists: the classification combo from the character fields, the summary list from
' numeric and money fields, and the output list from all ordered fields. Checking summary fields
' refills the primary and secondary lists. Those lists are used to build difference expressions
' and comparisons, which collect in lstDifferenceFlds, DisplayFlds and DisplayGrpFlds. The OK
' handler validates the choices, composes the WHERE clause, SUM list and difference terms, copies
' them to audit-log variables, then binds and shows the results.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel
Imports SolroTix.ExtensionMethods

Public Class FormAnalysisClassify

    Dim ComputeCondition As String = Nothing
    ''' <summary>
    ''' Rebuilt on each OK click from lstDifferenceFlds; it holds the comma-joined Sum(...) As [...]
    ''' terms before the trailing comma is trimmed off into ClassifyDiff.
    ''' </summary>
    Dim DiffQry As String = Nothing
    ''' <summary>
    ''' Runs when the form opens. It resets SamplingLoadFields, then fills the selection controls
    ''' from gCFStr, gCFNum, gCFMoney and gCFOrderFields, which must already describe the current
    ''' table.
    ''' </summary>
    Private Sub FormAnalysisClassify_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        GlobalVariable1.SamplingLoadFields.Clear()
        If eCAAT_Pro_SelectState = True Then
            GlobalVariable1.QuickTip = "Classified"
        Else
            GlobalVariable1.QuickTip = "Classified"
        End If

        Try
            Stylize(Me)
            ' Classification needs at least one character field. Without one, the form disposes
            ' itself before any list is filled, and Exit Sub skips the rest of Load.
            If gCFStr.Count = 0 Then
                MessageBox.Show("No Character fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If
            ' With no numeric or money fields there is nothing to sum, so the OnlyCharacter flag
            ' becomes Yes. The OK handler then skips all summary validation and SQL building.
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                GlobalVariable1.OnlyCharacter = "Yes"
                lblAvailablefields.Enabled = False
                lvSelFlds.Enabled = False
                ChkSelectAll.Enabled = False
            Else
                GlobalVariable1.OnlyCharacter = "No"
                lblAvailablefields.Enabled = True
                lvSelFlds.Enabled = True
                ChkSelectAll.Enabled = True
                ' Changing this box raises ChkSelectAll_CheckedChanged, which checks every summary
                ' field and fills ListBox1, ListBox2 and lstAuthNumPriFlds from them.
                ChkSelectAll.Checked = True
            End If
            OptAll.Checked = True
            Dim i As Integer
            cboAnalysisClassifyClassification.Items.Clear()
            lvSelFlds.Items.Clear()
            '-- Load the Supporting combos and List boxes
            For i = 0 To gCFStr.Count - 1          '----- Selects the fields of type string for group on
                cboAnalysisClassifyClassification.Items.Add(gCFStr(i))
            Next i
            ' Index 0 is valid here because the Count check above guarantees at least one
            ' character field.
            cboAnalysisClassifyClassification.SelectedIndex = 0
            ' Walks gCFOrderFields rather than gCFNum and gCFMoney, so the summary list keeps the
            ' table's column order.
            For i = 0 To gCFOrderFields.Count - 1          '----- Selects the fields of numeric and money types
                If gCFNum.Contains(gCFOrderFields(i).ToString) Then
                    lvSelFlds.Items.Add(gCFOrderFields(i))
                End If
                If gCFMoney.Contains(gCFOrderFields(i).ToString) Then
                    lvSelFlds.Items.Add(gCFOrderFields(i))
                End If
            Next i
            ' The OK handler later passes this same list to AddGroupByFieldsPost, after checking
            ' that the classification field is not among the checked group-by fields.
            AddGroupByFieldsPre(lstGrpSelFlds)
        Catch ex As Exception
        End Try

        Try
            ' The blank first entry lets index 0 mean no operator.
            ' Cbo_ComputeCond_SelectedIndexChanged ignores it, so resetting to index 0 after each
            ' Add appends nothing to the expression.
            Cbo_ComputeCond.Items.Add("")
            Cbo_ComputeCond.Items.Add("+")
            Cbo_ComputeCond.Items.Add("-")
            Cbo_ComputeCond.Items.Add("*")
            Cbo_ComputeCond.Items.Add("/")
        Catch ex As Exception
        End Try
        Cbo_ComputeCond.SelectedIndex = 0

        Try
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Lst_SelInputFld.Items.Add(gCFOrderFields(i).ToString)
            Next
            ' Raises Chk_LstSelFldSelAll_CheckedChanged so every output field starts checked; the
            ' OK handler rejects an empty output selection.
            Chk_LstSelFldSelAll.Checked = True
        Catch ex As Exception
        End Try

        ' Removes the fifth tab page by position, so reordering tabs in the designer changes which
        ' page is hidden.
        Me.TabControl1.TabPages.RemoveAt(4)
    End Sub

    ''' <summary>
    ''' Steps run in a fixed order: clear globals, record sort direction and fields, build
    ''' difference terms, validate, compose the WHERE clause, probe the SUM query, copy settings to
    ''' audit-log variables, close the form, bind results and show them.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Dim TableName As String
        Try
            If SavedTemplate_UpdateStatus = "True" Then
                SavedTemplate_ModifiedStatus = "True"
                Delete_SavedTemplate_SelectedRow()
            End If
        Catch ex As Exception
        End Try

        Try
            ' Called before any global below is written; a failure only shows a message, and
            ' processing continues.
            EmptyGlobalVariables()
        Catch ex As Exception
            MessageBox.Show("Error in Empty Global Variables.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try


        Try
            ' Align_Format carries the sort direction: Yes for ascending, No for descending. With
            ' neither button checked it is not assigned here.
            If Rb_Ascending.Checked = True Then
                GlobalVariable1.Align_Format = "Yes"
            ElseIf Rb_Descending.Checked = True Then
                GlobalVariable1.Align_Format = "No"
            End If

        Catch ex As Exception
        End Try
        Try
            ' Load cleared this list when the form opened; here it receives the checked summary
            ' fields in list order.
            For i As Integer = 0 To lvSelFlds.CheckedItems.Count - 1
                GlobalVariable1.SamplingLoadFields.Add(lvSelFlds.CheckedItems(i).ToString)
            Next
        Catch ex As Exception
        End Try

        ' Set again after validation; the square brackets make the name ready to paste into SQL.
        gReFirstFld = "[" & cboAnalysisClassifyClassification.SelectedItem & "]"
        Try
            Dim SumDiffQry As String = Nothing
            DiffQry = Nothing
            ' Each difference row is re-tokenised on spaces. Operators are followed by one space
            ' and other tokens are joined with no separator. For example, "Amount - Tax" becomes
            ' "Sum(Amount- Tax) As [Amount - Tax]," appended to DiffQry. A Difference button pair
            ' "Amount--->Tax" is read as "Amount - Tax" and keeps its own text as the alias.
            For i As Integer = 0 To lstDifferenceFlds.Items.Count - 1
                Dim qStr As String = lstDifferenceFlds.Items(i).ToString
                Dim ary() As String = qStr.Replace("--->", " - ").Split(New Char() {" "c})
                SumDiffQry = Nothing
                For k As Integer = 0 To ary.Count - 1
                    Dim s As String = ary(k)
                    ' Operators keep one trailing space and field tokens are joined directly. So
                    ' Add's text "Amount + Tax" splits into Amount, + and Tax and joins to
                    ' "Amount+ Tax".
                    If s = "+" Or s = "-" Or s = "*" Or s = "/" Then
                        SumDiffQry = SumDiffQry & s & " "
                    ElseIf s.Contains("(") Then
                        SumDiffQry = SumDiffQry & s.TrimStart("(")
                    ElseIf s.Contains(")") Then
                        SumDiffQry = SumDiffQry & s.TrimEnd(")")
                    Else
                        SumDiffQry = SumDiffQry & s
                    End If
                Next
                ' Wrapping happens once per row, after all its tokens are joined, so each
                ' difference row yields exactly one Sum term.
                SumDiffQry = "Sum(" & SumDiffQry & ")"
                DiffQry = DiffQry & SumDiffQry & " " & "As [" & qStr & "]" & ","
            Next
            ' With an empty lstDifferenceFlds, DiffQry is still Nothing and TrimEnd on it throws.
            ' The empty Catch absorbs that, and ClassifyDiff is not assigned here.
            GlobalVariable1.ClassifyDiff = DiffQry.TrimEnd(",")
        Catch ex As Exception
        End Try

        TableName = tabname

        '---- Validations

        gReActualcond = Nothing
        Try
            ' When only character fields exist, all summary validation, WHERE composition and
            ' gReSecFld building are skipped, and gReActualcond stays Nothing.
            If OnlyCharacter = "Yes" Then
            Else
                '-----Please select atleast one Field to Summarize the Field
                Dim count As Integer = 0
                ' count works as a flag: any checked summary item sets it to 1.
                For i As Integer = 0 To lvSelFlds.Items.Count - 1 Step 1
                    If lvSelFlds.GetItemChecked(i) = True Then
                        count = 1
                    End If
                Next
                If count <> 1 Then
                    MessageBox.Show("Please select a Field to Summarize On", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If
                '-----Please select atleast one Field to Classify the File
                If lvSelFlds.Items.Count = 0 Then
                    MessageBox.Show("Please select a Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Show()
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Exit Sub
                End If

                Dim strgrp As String = ""
                Dim ary As New ArrayList
                Dim strsum As String = ""
                Dim strnewsum As String = ""
                '----- Checking Groupby field
                For i As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                    If lstGrpSelFlds.GetItemChecked(i) = True Then
                        If cboAnalysisClassifyClassification.SelectedItem.ToString = lstGrpSelFlds.Items(i) Then
                            MessageBox.Show("Cannot Group By Field " & cboAnalysisClassifyClassification.SelectedItem.ToString & "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                            Me.DialogResult = Windows.Forms.DialogResult.None
                            Exit Sub
                        End If
                    End If
                Next
                Try
                    ' Rebuilt from scratch on each OK click, with the checked output fields in
                    ' list order.
                    gRESelFld_ToDis = New ArrayList
                    For i As Integer = 0 To Lst_SelInputFld.Items.Count - 1
                        If Lst_SelInputFld.GetItemChecked(i) = True Then
                            gRESelFld_ToDis.Add(Lst_SelInputFld.Items(i).ToString)
                        End If
                    Next

                    If gRESelFld_ToDis.Count = 0 Then
                        MessageBox.Show("Please select a Field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.Show()
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Exit Sub
                    End If
                Catch ex As Exception
                End Try
                '----Validations for the Records
                If OptAll.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                    gReCondtoDisp = Nothing
                    gReActualcond = Nothing
                ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> vbNullString Then

                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text)

                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = vbNullString Then
                    ' In range mode with no condition, gReCondtoDisp becomes an empty string
                    ' rather than Nothing.
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
                ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> vbNullString Then
                    gReCondtoDisp = Trim(txtCondition.Text)
                    gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text

                End If
                Try
                    ' When Classify_CompareCond is set, it is ANDed onto an existing clause or
                    ' starts its own WHERE. For example, " WHERE x > 0" plus "Amt > 10" gives "
                    ' WHERE x > 0 AND Amt > 10".
                    If gReActualcond = vbNullString Then
                        If Classify_CompareCond = vbNullString Then
                        Else
                            gReActualcond = " WHERE " & Classify_CompareCond
                        End If
                    Else
                        If Classify_CompareCond = vbNullString Then
                            gReActualcond = gReActualcond

                        Else
                            gReActualcond = gReActualcond & " AND " & Classify_CompareCond
                        End If
                    End If
                Catch ex As Exception

                End Try


                ' Builds two lists from the same checked items: strsum, for example
                ' "(sum([Amt])),(sum([Tax]))", and strnewsum, for example ",[Amt],[Tax]".
                For i As Integer = 0 To lvSelFlds.Items.Count - 1 Step 1
                    If lvSelFlds.GetItemChecked(i) = True Then
                        Dim strWorkInput = lvSelFlds.Items.Item(i).ToString
                        strsum = strsum & "(sum([" & strWorkInput & "])),"
                        strnewsum = strnewsum & ",[" & lvSelFlds.Items(i) & "]"
                    End If
                Next
                strsum = strsum.TrimEnd(",")
                strnewsum = strnewsum.TrimEnd(",")

                '--- Validation the Selected Fields
                Dim sqlstr As String = Nothing
                Try

                    ' Runs the SUM list over the filtered table; any error in opening or querying
                    ' is absorbed by the Catch. resultqry takes the first column of each row read,
                    ' which is the first field's total, or 0 when that total is NULL.
                    sqlstr = "select " & strsum & " from [" & GlobalVariable1.tabname & "] " & gReActualcond & " "
                    Dim connection As OleDb.OleDbConnection
                    ' Demo mode opens an Access database. Otherwise the workbook path in s is
                    ' opened through the ACE provider with HDR=YES, so the first sheet row
                    ' supplies the column names.
                    If gREeCAATDemo = True Then
                        connection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        connection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    End If
                    connection.Open()
                    ' The inner Finally closes the connection even when the command or the reader
                    ' throws.
                    Try
                    Dim command As New OleDb.OleDbCommand(sqlstr, connection)
                    command.CommandType = CommandType.Text
                    Dim reader As OleDb.OleDbDataReader = command.ExecuteReader
                    While reader.Read
                        If reader.Item(0) Is System.DBNull.Value Then
                            resultqry = 0
                        Else
                            resultqry = reader.Item(0).ToString
                        End If
                    End While
                    reader.Close()
                    command.Cancel()
                    Finally
                    connection.Close()
                    End Try

                Catch ex As Exception

                End Try
                gReFirstFld = "[" & cboAnalysisClassifyClassification.SelectedItem & "]"
                For i As Integer = 0 To lvSelFlds.Items.Count - 1 Step 1
                    If lvSelFlds.GetItemChecked(i) = True Then
                        ' gReSecFld is appended to without being reset in this method; checked Amt
                        ' and Tax add "Amt,Tax".
                        gReSecFld = gReSecFld & lvSelFlds.Items.Item(i).ToString & ","
                    End If
                Next
                gReSecFld = gReSecFld.TrimEnd(",")
                AddGroupByFieldsPost(lstGrpSelFlds)
                ' The audit-log variables are cleared and then filled. ALgReFirstFld is set here
                ' without brackets and is overwritten below with the bracketed gReFirstFld.
                EmptyAuditLogVariables()
                ALgReFirstFld = cboAnalysisClassifyClassification.SelectedItem.ToString
                For i As Integer = 0 To lvSelFlds.Items.Count - 1 Step 1
                    If lvSelFlds.GetItemChecked(i) = True Then
                        ALgReSecFld = ALgReSecFld & lvSelFlds.Items.Item(i).ToString & ","
                    End If
                Next
                ALgReSecFld = ALgReSecFld.TrimEnd(",")
            End If

            ' These assignments run on both the character-only and the summary path, so the audit
            ' log always gets the filter and the function name.
            ALgReCondtoDisp = gReCondtoDisp
            ALgReActualcond = gReActualcond
            ALgReActualFuncName = "Classify"

            ' Four existing globals carry the Classify values: ClassifyDiff goes into gReRngFrom,
            ' Display_Condition into gReRngTo, DisplayFlds into gReIncrVal and DisplayGrpFlds into
            ' gReintFld.
            gReRngFrom = ClassifyDiff
            gReRngTo = Display_Condition
            gReIncrVal = DisplayFlds
            gReintFld = DisplayGrpFlds

            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgReMaxVal = gReMaxVal
            ALgReIncrVal = gReIncrVal
            ALgReintFld = gReintFld
            ALgRePeriodType = gRePeriodType
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ' Closing the dialog does not stop this handler; the results are bound and shown after
            ' it closes.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault


            GFName = "Classify"
            Dim objfrmNavigate As New FrmNavigate
            STartProgressBar()
            Dim objfrmResult As FrmNavigate = objfrmNavigate
            ' When Svr_sCAAT_Active is true, binding and audit logging are skipped and only the
            ' navigation form is shown.
            If Svr_sCAAT_Active = True Then
            Else

                ' FrmResultsEarlyBinding must succeed before cDs is read. A harmonised sheet
                ' leaves through Exit Try, which skips the navigation form and goes straight to
                ' restoring Excel's alerts, screen updating and cursor.
                If FrmResultsEarlyBinding() = True Then
                    If HarmoniseSheetStatus = "HarmonisedTrue" Then
                        Me.Close()
                        Exit Try
                    Else
                        ' An empty first result table ends the run with a message and writes no
                        ' audit entry.
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                Else
                    MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    EndProgressBar()
                    Exit Sub
                End If
                ' The audit entry records the row count of the first result table.
                AddToAuditLog(cDs.Tables(0).Rows.Count)

            End If
            EndProgressBar()

            objfrmNavigate.DataGridView1.DoubleBuffered(True)
            ' Shown modally, and disposed once the user closes it.
            objfrmResult.ShowDialog()
            objfrmResult.Dispose()
            objfrmResult = Nothing
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' Any error in the main block restores the Excel cursor, stops the progress bar,
            ' closes the form and shows both the exception text and WINCER_Err_Msg.
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            EndProgressBar()
            Me.Close()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        ' Reached after a normal run or an Exit Try.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
    End Sub

    ''' <summary>
    ''' Resets SavedTemplate_ModifiedStatus to False so a cancelled edit is not counted as a
    ''' modification. It also restores Excel's alerts and screen updating, as the end of a run does.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
        GlobalVariable1.SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Only disables the range boxes; their values remain, but the OK handler does not read them
    ''' while OptAll is checked.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    ''' <summary>
    ''' Each switch to range mode resets From to 1 and To to gCFTotalRows, both capped at
    ''' gCFTotalRows; these values bound the sc_no BETWEEN clause.
    ''' </summary>
    Private Sub optRange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    ''' <summary>
    ''' Whatever gSoAPAnalyticalFilter holds after the filter dialog closes replaces the condition
    ''' text.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim objfrmfilter As New FrmAnaliticalFilter
        objfrmfilter.ShowDialog()
        Me.txtCondition.Text = gSoAPAnalyticalFilter
        objfrmfilter.Dispose()
    End Sub

    ''' <summary>
    ''' The topic depends on Sampling_Status and eCAAT_Pro_SelectState. Nothing is shown when
    ''' Svr_sCAAT_Active is true, and errors from the help call are ignored.
    ''' </summary>
    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        If Svr_sCAAT_Active = True Then
        Else
            Try
                If Sampling_Status = True Then
                    If eCAAT_Pro_SelectState = True Then
                        Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ClassifiedSampling.html")
                    Else
                        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Classified.html")
                    End If
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Classify.html")
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Keeps the three derived lists in step with lvSelFlds; lvSelFlds_SelectedIndexChanged repeats
    ''' the same rebuild after individual clicks.
    ''' </summary>
    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSelectAll.CheckedChanged
        If ChkSelectAll.Checked = True Then
            GlobalVariable1.SelectAll(lvSelFlds)
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            lstAuthNumPriFlds.Items.Clear()
            For i As Integer = 0 To lvSelFlds.Items.Count - 1
                If lvSelFlds.GetItemChecked(i) = True Then
                    ListBox1.Items.Add(lvSelFlds.Items(i).ToString)
                    ListBox2.Items.Add(lvSelFlds.Items(i).ToString)
                    lstAuthNumPriFlds.Items.Add(lvSelFlds.Items(i).ToString)
                End If
            Next
        Else
            GlobalVariable1.UnSelectAll(lvSelFlds)
            ListBox1.Items.Clear()
            ListBox2.Items.Clear()
            lstAuthNumPriFlds.Items.Clear()
        End If
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            GlobalVariable1.SelectAll(Lst_SelInputFld)
        Else
            GlobalVariable1.UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    ''' <summary>
    ''' The title-bar help button always opens the Classify topic, while cmdHelp picks a topic by
    ''' mode.
    ''' </summary>
    Private Sub FormAnalysisClassify_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Try
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Classify.html")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Dim frmToD As New Frm_TipOftheDay()
        frmToD.ShowDialog()
        frmToD.Dispose()
    End Sub
    ''' <summary>
    ''' Adds a "primary---&gt;secondary" pair to lstDifferenceFlds, which the OK handler reads as
    ''' subtraction. Under Option Compare Text, a list with no selection compares equal to "" and
    ''' triggers the prompt, and duplicates are matched ignoring case.
    ''' </summary>
    Private Sub Btn_Difference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Difference.Click


        If ListBox1.SelectedItem = "" Then
            MessageBox.Show("Please Select a Primary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        If ListBox2.SelectedItem = "" Then
            MessageBox.Show("Please Select a Secondary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        For i As Integer = 0 To lstDifferenceFlds.Items.Count - 1
            If lstDifferenceFlds.Items.Item(i).ToString = ListBox1.SelectedItem.ToString & "--->" & ListBox2.SelectedItem.ToString Then
                MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
        Next
        lstDifferenceFlds.Items.Add(ListBox1.SelectedItem.ToString & "--->" & ListBox2.SelectedItem.ToString)
    End Sub

    ''' <summary>
    ''' Rebuilds ListBox1, ListBox2 and lstAuthNumPriFlds from the currently checked summary fields,
    ''' which drops any selection the user had made in them.
    ''' </summary>
    Private Sub lvSelFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvSelFlds.SelectedIndexChanged
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        lstAuthNumPriFlds.Items.Clear()
        For i As Integer = 0 To lvSelFlds.Items.Count - 1
            If lvSelFlds.GetItemChecked(i) = True Then
                ListBox1.Items.Add(lvSelFlds.Items(i).ToString)
                ListBox2.Items.Add(lvSelFlds.Items(i).ToString)
                lstAuthNumPriFlds.Items.Add(lvSelFlds.Items(i).ToString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Picking a primary field restarts the expression text with that field's name. The Try absorbs
    ''' the error raised when SelectedItem is Nothing, for example after the list is cleared.
    ''' </summary>
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Try
            Txt_SelectedComputeCond.Text = ListBox1.SelectedItem.ToString

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Appends the chosen operator after a space, so "Amount" followed by + becomes "Amount +"; the
    ''' blank entry adds nothing.
    ''' </summary>
    Private Sub Cbo_ComputeCond_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_ComputeCond.SelectedIndexChanged
        Try
            If Cbo_ComputeCond.SelectedItem = "" Then
                Exit Sub
            Else
                Txt_SelectedComputeCond.Text = Txt_SelectedComputeCond.Text & " " & Cbo_ComputeCond.SelectedItem
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Appends the secondary field after a space, completing for example "Amount + Tax"; repeated
    ''' picks keep appending.
    ''' </summary>
    Private Sub ListBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.SelectedIndexChanged
        Try
            Txt_SelectedComputeCond.Text = Txt_SelectedComputeCond.Text & " " & ListBox2.SelectedItem.ToString

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores the composed expression as a difference row and records it in brackets in
    ''' Ary_Compute_Result for the from-results comparison lists. The expression builder and both
    ''' field lists are then reset.
    ''' </summary>
    Private Sub Btn_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Add.Click
        Try

            ' An empty expression adds nothing but still reaches the reset below; validation
            ' failures exit before that reset, which keeps the partial expression.
            If Txt_SelectedComputeCond.Text = "" Then

            Else
                If ListBox1.SelectedItem = "" Then
                    MessageBox.Show("Please Select a Primary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                If ListBox2.SelectedItem = "" Then
                    MessageBox.Show("Please Select a Secondary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                For i As Integer = 0 To lstDifferenceFlds.Items.Count - 1
                    If lstDifferenceFlds.Items.Item(i).ToString = Txt_SelectedComputeCond.Text Then
                        MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                        Me.DialogResult = Windows.Forms.DialogResult.None
                        Exit Sub
                    End If
                Next
                lstDifferenceFlds.Items.Add(Txt_SelectedComputeCond.Text)
                ' The bracketed form, for example [Amount + Tax], matches the alias the OK handler
                ' gives that row's Sum term.
                Ary_Compute_Result.Add("[" & Txt_SelectedComputeCond.Text & "]")
            End If
        Catch ex As Exception
        End Try
        Txt_SelectedComputeCond.Text = ""
        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        Cbo_ComputeCond.SelectedIndex = 0

        ' Refills ListBox1 and ListBox2 from CheckedItems; lstAuthNumPriFlds is left as it was.
        For i As Integer = 0 To lvSelFlds.CheckedItems.Count - 1
            ListBox1.Items.Add(lvSelFlds.CheckedItems(i).ToString)
            ListBox2.Items.Add(lvSelFlds.CheckedItems(i).ToString)
        Next
    End Sub

    ''' <summary>
    ''' Each of the two radio handlers sets both group boxes, so either event alone keeps the
    ''' select-field and enter-value panels consistent.
    ''' </summary>
    Private Sub Rb_Select_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_Select.CheckedChanged

        If Rb_Select.Checked = True Then
            Grp_Default.Visible = True
            Grp_FrmEntered.Visible = False
        Else
            Grp_FrmEntered.Visible = True
            Grp_Default.Visible = False
        End If

    End Sub

    Private Sub Rb_Enter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_Enter.CheckedChanged

        If Rb_Enter.Checked = True Then
            Grp_FrmEntered.Visible = True
            Grp_Default.Visible = False
        Else
            Grp_Default.Visible = True
            Grp_FrmEntered.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Builds one comparison line from the primary field, the chosen operator, and either a
    ''' bracketed secondary field or the typed value, for example "Amt &gt; [Tax]" or "Amt &gt;
    ''' 100". The list is cleared on entry, so it ends up holding only this latest line.
    ''' </summary>
    Private Sub CboInteger_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboInteger.SelectedIndexChanged
        lstAuthMatchingNumFlds.Items.Clear()
        If Rb_Select.Checked = True Then
            If lstAuthSecNumFlds.SelectedItem Is Nothing Then
                MessageBox.Show("Select matching secondary field first", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.DialogResult = Windows.Forms.DialogResult.None
            Else
                Dim str = "" & lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " [" & lstAuthSecNumFlds.SelectedItem & "]"
                For i As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                    If str = lstAuthMatchingNumFlds.Items.Item(i).ToString Then
                        Exit Sub
                    End If
                Next
                lstAuthMatchingNumFlds.Items.Add(str)
            End If

        ElseIf Rb_Enter.Checked = True Then
            Dim str = "" & lstAuthNumPriFlds.SelectedItem & " " & CboInteger.Text & " " & Txt_Entered.Text & ""
            For i As Integer = 0 To lstAuthMatchingNumFlds.Items.Count - 1
                If str = lstAuthMatchingNumFlds.Items.Item(i).ToString Then
                    Exit Sub
                End If
            Next
            lstAuthMatchingNumFlds.Items.Add(str)
        End If
    End Sub

    ''' <summary>
    ''' Default mode offers the checked summary fields as primaries and every numeric or money
    ''' column as secondaries, in column order.
    ''' </summary>
    Private Sub Rb_Comp_Default_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_Comp_Default.CheckedChanged
        lstAuthNumPriFlds.Items.Clear()
        lstAuthSecNumFlds.Items.Clear()
        For i As Integer = 0 To lvSelFlds.Items.Count - 1
            If lvSelFlds.GetItemChecked(i) = True Then
                lstAuthNumPriFlds.Items.Add(lvSelFlds.Items(i).ToString)
            End If
        Next
        For i As Integer = 0 To gCFOrderFields.Count - 1
            If gCFNum.Contains(gCFOrderFields(i).ToString) Then
                lstAuthSecNumFlds.Items.Add(gCFOrderFields(i))
            End If
            If gCFMoney.Contains(gCFOrderFields(i).ToString) Then
                lstAuthSecNumFlds.Items.Add(gCFOrderFields(i))
            End If
        Next
    End Sub

    ''' <summary>
    ''' From-results mode offers result column names on both sides: Count_ and Total_ for each
    ''' checked field, plus the bracketed computed expressions. For example, checked Amt gives
    ''' Count_Amt and Total_Amt.
    ''' </summary>
    Private Sub Rb_Comp_FromResults_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_Comp_FromResults.CheckedChanged
        lstAuthNumPriFlds.Items.Clear()
        lstAuthSecNumFlds.Items.Clear()
        For i As Integer = 0 To lvSelFlds.Items.Count - 1
            If lvSelFlds.GetItemChecked(i) = True Then
                lstAuthNumPriFlds.Items.Add("Count_" & lvSelFlds.Items(i).ToString)
                lstAuthNumPriFlds.Items.Add("Total_" & lvSelFlds.Items(i).ToString)
                lstAuthSecNumFlds.Items.Add("Count_" & lvSelFlds.Items(i).ToString)
                lstAuthSecNumFlds.Items.Add("Total_" & lvSelFlds.Items(i).ToString)
            End If
        Next
        For i As Integer = 0 To Ary_Compute_Result.Count - 1
            lstAuthNumPriFlds.Items.Add(Ary_Compute_Result(i))
            lstAuthSecNumFlds.Items.Add(Ary_Compute_Result(i))
        Next
    End Sub

    ''' <summary>
    ''' Grows with each Btn_Add and is not cleared anywhere in this form, so expressions added
    ''' earlier in the dialog stay on offer.
    ''' </summary>
    Dim Ary_Compute_Result As New ArrayList
    ''' <summary>
    ''' CompSecFlds and CompPriFlds fill these as parallel name and type lists. They accumulate
    ''' across calls, and each lookup takes the first matching name.
    ''' </summary>
    Public SecColType As Object = New ArrayList
    Public SecColName As Object = New ArrayList
    Public PriColType As Object = New ArrayList
    Public PriColName As Object = New ArrayList
    Public SColType As String = Nothing
    Public pColType As String = Nothing
    ''' <summary>
    ''' Needs a primary field selected first. It then looks up both column types and shows
    ''' CboInteger only when the two types match as Number or Date.
    ''' </summary>
    Private Sub lstAuthSecNumFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAuthSecNumFlds.SelectedIndexChanged

        If lstAuthNumPriFlds.SelectedItem = "" Then
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        SColType = CompSecFlds(lstAuthSecNumFlds.SelectedItem)
        pColType = CompPriFlds(lstAuthNumPriFlds.SelectedItem)
        SColType = TyrpReturn(SColType)
        pColType = TyrpReturn(pColType)

        ' The two types must be equal. Two Nothing results from failed lookups compare equal but
        ' match no branch; text pairs leave CboInteger unchanged.
        If pColType = SColType Then
            If pColType = "Number" Then
                CboInteger.Visible = True
                CboInteger.Enabled = True
            ElseIf pColType = "text" Then
            ElseIf pColType = "Date" Then
                CboInteger.Visible = True
                CboInteger.Enabled = True
            End If
        End If
        Dim SCol As String = Nothing
        Dim SelCol = lstAuthSecNumFlds.SelectedItem.ToString
        For i As Integer = 0 To lvSelFlds.CheckedItems.Count - 1
            SCol = SCol & lvSelFlds.CheckedItems(i).ToString & ","
        Next
        SCol = SCol.TrimEnd(",")
        ' Default mode stops here, so DisplayFlds and DisplayGrpFlds change only in from-results
        ' mode.
        If Rb_Comp_Default.Checked = True Then
            Exit Sub
        Else
            If lstAuthSecNumFlds.SelectedItem.ToString.Contains("Total_") Then
            Else
                ' Every selection of a non-Total_ secondary field in "from results" mode appends
                ' its Sum term to DisplayFlds when not already present, and replaces DisplayGrpFlds
                ' with the checked summed fields.
                Dim SumTerm As String = "Sum(" & lstAuthSecNumFlds.SelectedItem.ToString & ") As " & lstAuthSecNumFlds.SelectedItem.ToString & ","
                ' The Contains check keeps terms unique: selecting Count_Amt twice adds
                ' "Sum(Count_Amt) As Count_Amt," once.
                If DisplayFlds Is Nothing OrElse Not DisplayFlds.Contains(SumTerm) Then
                    DisplayFlds = DisplayFlds & SumTerm
                End If
                DisplayGrpFlds = SCol
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the workbook in s and reads the column schema for setabname. Each column's DATA_TYPE
    ''' code is sorted into one of four buckets using the code lists below. Returns the bucket of
    ''' SelCol, or Nothing if SelCol is absent.
    ''' </summary>
    Private Function CompSecFlds(ByVal SelCol As String) As String
        Dim sdtcolumn As String = Nothing
        Dim dtColtypeName As String = Nothing
        Dim connection As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        connection.Open()
        Dim i As Integer

        Dim tTypedt As DataTable = connection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

        Dim dtCol As DataTable = connection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
        For k As Integer = 0 To dtCol.Rows.Count - 1
            If tTypedt.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                Dim ttype As Object = dtCol.Rows(k)("DATA_TYPE")
                ' Codes are tested in the order text, Number, Date, Currency. A code listed under
                ' both Number and Date lands in Number, and columns whose code is in no list are
                ' not recorded.
                Dim check As Boolean = (ttype = 130 OrElse ttype = 201 OrElse ttype = 129 OrElse ttype = 202)
                If check = True Then
                    SecColName.Add(dtCol.Rows(k)("COLUMN_NAME").ToString)
                    SecColType.Add("text")
                Else
                    check = (ttype = 3 OrElse ttype = 4 OrElse ttype = 2 OrElse ttype = 14 OrElse ttype = 5 OrElse ttype = 131 OrElse ttype = 16 OrElse ttype = 21 OrElse ttype = 19 OrElse ttype = 18 OrElse ttype = 17 OrElse ttype = 20)
                    If check = True Then
                        SecColName.Add(dtCol.Rows(k)("COLUMN_NAME").ToString)
                        SecColType.Add("Number")
                    Else
                        check = (ttype = 7 OrElse ttype = 133 OrElse ttype = 135 OrElse ttype = 131)
                        If check = True Then
                            SecColName.Add(dtCol.Rows(k)("COLUMN_NAME").ToString)
                            SecColType.Add("Date")

                        Else
                            check = ttype = 6
                            If check = True Then
                                SecColName.Add(dtCol.Rows(k)("COLUMN_NAME").ToString)
                                SecColType.Add("Currency")
                            End If
                        End If
                    End If
                End If
            End If
        Next k

        ' Linear search for the first matching name; SecColName keeps growing across calls, so the
        ' earliest entry for a name is the one returned.
        For j = 0 To SecColName.Count - 1
            If SecColName(j) = SelCol Then
                sdtcolumn = SecColName(j)
                dtColtypeName = SecColType(j)
                Exit For
            End If
        Next
        connection.Close()
        Return dtColtypeName
    End Function

    ''' <summary>
    ''' Same bucketing as CompSecFlds, but against tabname. A column is kept only if the Tables
    ''' schema lists its TABLE_NAME with TABLE_TYPE TABLE.
    ''' </summary>
    Private Function CompPriFlds(ByVal SelCol As String) As String
        Dim sdtcolumn As String = Nothing
        Dim dtColtypeName As String = Nothing
        Dim connection As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        connection.Open()

        Dim tTypedt As DataTable = connection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
        Dim dtCol As DataTable = connection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
        For k As Integer = 0 To dtCol.Rows.Count - 1
            ' Single quotes are doubled so that a table name containing one stays valid in the
            ' DataTable.Select filter; for example, Q'1 becomes 'Q''1'.
            If tTypedt.Select("TABLE_NAME = '" & dtCol.Rows(k)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                Dim ttype As Object = dtCol.Rows(k)("DATA_TYPE")
                Dim check As Boolean = (ttype = 130 OrElse ttype = 201 OrElse ttype = 129 OrElse ttype = 202)
                If check = True Then
                    PriColName.Add(dtCol.Rows(k)("COLUMN_NAME").ToString)
                    PriColType.Add("text")
                Else
                    check = (ttype = 3 OrElse ttype = 4 OrElse ttype = 2 OrElse ttype = 14 OrElse ttype = 5 OrElse ttype = 131 OrElse ttype = 16 OrElse ttype = 21 OrElse ttype = 19 OrElse ttype = 18 OrElse ttype = 17 OrElse ttype = 20)
                    If check = True Then
                        PriColName.Add(dtCol.Rows(k)("COLUMN_NAME").ToString)
                        PriColType.Add("Number")
                    Else
                        check = (ttype = 7 OrElse ttype = 133 OrElse ttype = 135 OrElse ttype = 131)
                        If check = True Then
                            PriColName.Add(dtCol.Rows(k)("COLUMN_NAME").ToString)
                            PriColType.Add("Date")

                        Else
                            check = ttype = 6
                            If check = True Then
                                PriColName.Add(dtCol.Rows(k)("COLUMN_NAME").ToString)
                                PriColType.Add("Currency")
                            End If
                        End If
                    End If
                End If
            End If
        Next k

        For j = 0 To PriColName.Count - 1
            If PriColName(j) = SelCol Then
                sdtcolumn = PriColName(j)
                dtColtypeName = PriColType(j)
                Exit For
            End If
        Next
        connection.Close()
        Return dtColtypeName
    End Function

    ''' <summary>
    ''' Identity mapping: each known bucket name comes back unchanged, and anything else, including
    ''' Nothing, is returned as given. Under Option Compare Text the Case tests ignore case, so
    ''' "TEXT" returns "text".
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String)
        Select Case ttypeName
            Case "Number"
                Return "Number"
            Case "Currency"
                Return "Currency"
            Case "text"
                Return "text"
            Case "Date"
                Return "Date"
            Case Else
                Return ttypeName
        End Select
    End Function
End Class

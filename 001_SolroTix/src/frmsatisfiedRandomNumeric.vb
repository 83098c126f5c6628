' Collects the settings for a numeric stratification run, publishes them to shared globals, and
' hands the run to routines outside this class. On load, the two field lists are filled from the
' money and numeric field collections. Choosing a field to stratify queries that field's minimum
' and maximum through OLE DB and proposes an increment of one tenth of the range. Bands are either
' generated by Fill from min, max and increment, or typed by hand into the interval grid. OK
' rebuilds the bounds from the grid, copies every setting into the run and audit-log globals, and
' then either records a template step or runs the query and shows the results modally.
Option Compare Text
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports SolroTix.ExtensionMethods
Public Class frmsatisfiedRandomNumeric

    ''' <summary>
    ''' Clears the sampled-field list first so each run starts empty. When there is no money or
    ''' numeric field to offer, the form disposes itself and returns early.
    ''' </summary>
    Private Sub FrmSatisfiedRandomNumeric_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SamplingLoadFields.Clear()
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Sampling - Profile - Numeric"
        Else
            QuickTip = "Stratified - Numeric"
        End If
        Try
            Call Stylize(Me)
            Try
                ' Uses And, so the form closes only when both collections are empty.
                If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                    MessageBox.Show("No Numeric Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    MyBase.Dispose()
                    Exit Sub
                End If
                cboFieldToStratify.Items.Clear()
                cboFieldToTotal.Items.Clear()
                txtResultMinValue.Text = 0
                txtResultMaxValue.Text = 0
                txtResultIncrementValue.Text = 0
                For iIndex As Integer = 0 To gCFMoney.Count - 1
                    cboFieldToStratify.Items.Add(gCFMoney(iIndex))
                    ' Money fields are added before numeric fields, so index 0 is the first money
                    ' field whenever one exists. Setting SelectedIndex to 0 raises
                    ' SelectedIndexChanged only on the first pass, which runs the min/max query
                    ' for that field; later passes leave the index unchanged.
                    cboFieldToStratify.SelectedIndex = 0


                    cboFieldToTotal.Items.Add(gCFMoney(iIndex))
                    cboFieldToTotal.SelectedIndex = 0
                Next
                For iIndex As Integer = 0 To gCFNum.Count - 1
                    cboFieldToStratify.Items.Add(gCFNum(iIndex))
                    cboFieldToStratify.SelectedIndex = 0


                    cboFieldToTotal.Items.Add(gCFNum(iIndex))
                    cboFieldToTotal.SelectedIndex = 0
                Next

                ' Auto-fill is the default mode, which keeps the grid read-only until Fill builds
                ' the bands.
                radioAutoFill.Checked = True

                OptAll.Checked = True
                AddGroupByFieldsPre(lstGrpSelFlds)

            Catch ex As Exception
                ' Any failure while filling the lists closes the form rather than leaving it half
                ' populated.
                Me.Close()
            End Try
        Catch ex As Exception
        End Try
        ' Saved template choices are restored only after the lists above exist, because restoring
        ' checks group-by items by name.
        If temp_Edit_Template = True Then
            Call Read_Fields_From_Global_DataTable()
        End If
    End Sub

    Private Sub buttonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClear.Click

        ' Only the grid is emptied; the min, max and increment boxes keep their values, so Fill
        ' can rebuild the same bands.
        dgIntervals.Rows.Clear()

    End Sub

    ''' <summary>
    ''' Clears the template-modified flag and turns Excel alerts and screen refresh back on, so a
    ''' cancelled run leaves the host in its normal state.
    ''' </summary>
    Private Sub buttonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonCancel.Click
        SavedTemplate_ModifiedStatus = False
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    ''' <summary>
    ''' This handler also fires when the option is unchecked, hence the guard. Switching into auto
    ''' mode discards any hand-typed bands.
    ''' </summary>
    Private Sub radioAutoFill_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioAutoFill.CheckedChanged
        If radioAutoFill.Checked = True Then
            buttonFill.Enabled = True
            dgIntervals.AllowUserToAddRows = False
            dgIntervals.AllowUserToOrderColumns = False
            txtResultIncrementValue.Enabled = True
            txtResultMaxValue.Enabled = True
            txtResultMinValue.Enabled = True
            dgIntervals.Rows.Clear()
            dgIntervals.ReadOnly = True
            Label4.Text = "STEP 3:"
        End If
    End Sub

    ''' <summary>
    ''' Handled on Click rather than CheckedChanged. Custom mode clears the grid and lets the user
    ''' type bands, adding rows as needed, while the min, max and increment boxes are locked.
    ''' </summary>
    Private Sub radioFreeInterval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioFreeInterval.Click
        If radioFreeInterval.Checked = True Then
            dgIntervals.Rows.Clear()
            buttonFill.Enabled = False
            dgIntervals.EditMode = DataGridViewEditMode.EditOnKeystroke
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.AllowUserToOrderColumns = True
            txtResultIncrementValue.Enabled = False
            txtResultMaxValue.Enabled = False
            txtResultMinValue.Enabled = False
            dgIntervals.ReadOnly = False
            Label4.Text = "(CUSTOMIZE)"
        End If
    End Sub

    Private Sub cboFieldToStratify_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cboFieldToStratify.KeyDown
        ' Swallowing every key keeps the combo limited to the listed fields.
        e.SuppressKeyPress = True
    End Sub

    Private Sub cboFieldToTotal_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cboFieldToTotal.KeyDown
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' Min and max cannot be typed, so they only ever hold the values read from the data by the
    ''' stratify field's handler.
    ''' </summary>
    Private Sub txtResultMinValue_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtResultMinValue.KeyDown
        e.SuppressKeyPress = True
    End Sub

    Private Sub txtResultMaxValue_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtResultMaxValue.KeyDown
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>
    ''' The increment is the only range box the user can edit; any text that is not numeric is
    ''' cleared rather than corrected.
    ''' </summary>
    Private Sub txtResultIncrementValue_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResultIncrementValue.TextChanged
        If IsNumeric(txtResultIncrementValue.Text) = True Then

        Else
            txtResultIncrementValue.Text = ""
        End If
    End Sub

    Private Sub buttonNumStratHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonNumStratHelp.Click
        ' The help topic depends on whether the form was opened for sampling and, if so, on
        ' eCAAT_Pro_SelectState, the same flag that picks the QuickTip label on load.
        If IsitForSampling = True Then

            If eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "NumericStratifiedSampling.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SRSNumericStratification.html")
            End If
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SRS_Numeric_Stratification.html")
        End If


    End Sub

    ''' <summary>
    ''' Whole-table mode disables the row range boxes, but OK still copies their current values into
    ''' gReRngFrom and gReRngTo.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    ''' <summary>
    ''' The row range defaults to the whole table, 1 through gCFTotalRows, and both ends are capped
    ''' at that count.
    ''' </summary>
    Private Sub optRange_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows
    End Sub

    Private Sub CmdFX_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CmdFX.Click

        ' The filter dialog returns its expression through gSoAPAnalyticalFilter, so the text is
        ' read after ShowDialog returns and before the dialog is disposed.
        Dim objFrmAnaliticalFilter As New FrmAnaliticalFilter()
        objFrmAnaliticalFilter.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        objFrmAnaliticalFilter.Dispose()

    End Sub
    Private Sub dgIntervals_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgIntervals.CellContentClick
        If IsNumeric(dgIntervals.Text) = True Then

        Else
            dgIntervals.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' A typed value that is not numeric is parsed to Nothing, so the cell holds no value instead
    ''' of text; OK then rejects it when it checks each bound.
    ''' </summary>
    Private Sub dgIntervals_CellParsing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles dgIntervals.CellParsing
        If IsNumeric(e.Value) Then
            Return
        End If
        e.Value = Nothing
    End Sub

    Private Sub dgIntervals_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgIntervals.EditingControlShowing

    End Sub

    Private Sub dgIntervals_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgIntervals.KeyPress
        If IsNumeric(dgIntervals.Text) = True Then

        Else
            dgIntervals.Text = " "
        End If
    End Sub

    ''' <summary>
    ''' Changing the field makes any existing bands meaningless, so the grid is cleared before the
    ''' new range is read.
    ''' </summary>
    Private Sub cboFieldToStratify_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFieldToStratify.SelectedIndexChanged
        dgIntervals.Rows.Clear()
        Dim firstFld As String
        firstFld = cboFieldToStratify.SelectedItem.ToString
        ' The field and table names are wrapped in brackets so that names containing spaces still
        ' work in the aggregate query.
        Dim qryMin As String = "select min([" & firstFld & "]) from [" & tabname & "]"
        Dim sSelectionStatement As String
        Dim Cnn As OleDbConnection
        Dim CmdMin As OleDbCommand
        Dim RdrMin As OleDbDataReader

        ' Demo mode reads a fixed database file. Otherwise the data source is s, opened as an
        ' Excel 12.0 source whose first row supplies the column names.
        If gREeCAATDemo Then

            Cnn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            Cnn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If

        Try
            Cnn.Open()

            sSelectionStatement = qryMin
            CmdMin = New OleDbCommand(sSelectionStatement, Cnn) 'This initalizes the command object to which we pass the string and connection object we created
            CmdMin.CommandType = CommandType.Text
            RdrMin = CmdMin.ExecuteReader()
            ' The aggregate returns one row, and the loop keeps the last value it reads.
            While RdrMin.Read()
                resultqry = RdrMin(0).ToString 'Transfers the result to a global for use later

            End While

            RdrMin.Close()
            ' The minimum must be copied out before resultqry is reused for the maximum, since
            ' both queries share that global.
            txtResultMinValue.Text = resultqry

            Dim qryMax As String = "select max([" & firstFld & "]) from [" & tabname & "]"
            sSelectionStatement = qryMax
            Dim CmdMax As OleDb.OleDbCommand = New OleDb.OleDbCommand(sSelectionStatement, Cnn) 'This initalizes the command object to which we pass the string and connection object we created 
            CmdMax.CommandType = CommandType.Text
            Dim RdrMax As OleDb.OleDbDataReader = CmdMax.ExecuteReader()
            While RdrMax.Read()
                resultqry = RdrMax(0).ToString 'Transfers the result to a global for use later

            End While

            RdrMax.Close()
        Finally
            ' Closing in Finally releases the connection even if either query throws; the
            ' exception still propagates out of the handler.
            Cnn.Close()
        End Try

        txtResultMaxValue.Text = resultqry

        ' The proposed increment is a tenth of the range, rounded by Math.Round's default
        ' round-half-to-even and stored as a Long. Example: min 0 and max 1000 give 100; min 3 and
        ' max 28 give 2.5, which rounds to 2.
        Dim MaxVal_10 As Long = Math.Round((Val(txtResultMaxValue.Text) - Val(txtResultMinValue.Text)) / 10)
        txtResultIncrementValue.Text = MaxVal_10

    End Sub
    
    ''' <summary>
    ''' Builds bands from min upward in steps of the increment. Each band runs from its lower bound
    ''' to lower + increment - 1, and the last band's upper bound is widened to the maximum.
    ''' Example: min 5, max 50 and increment 10 give 5-14, 15-24, 25-34, 35-44 and 45-54, and the
    ''' last upper bound then becomes 50.
    ''' </summary>
    Private Sub buttonFill_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles buttonFill.Click
        Dim index1 As Integer
        Dim StartRow As Integer
        Dim stratacount As Integer
        Dim minvalue As Double
        Dim maxvalue As Double
        Try
            index1 = 0
            ' Allowing added rows leaves a blank new row after the bands; OK relies on that
            ' trailing row when it stops one short of Rows.Count.
            dgIntervals.AllowUserToAddRows = True
            dgIntervals.Rows.Clear()
            ' CType throws on text that is not numeric, which lands in the Catch and asks the user
            ' to set stratums.
            minvalue = CType(txtResultMinValue.Text, Double)
            maxvalue = CType(txtResultMaxValue.Text, Double)

            Dim converted As Double
            Dim nextvalue1 As Double
            Dim nextvalue As Integer

            converted = Val(txtResultMinValue.Text)
            nextvalue1 = Val(txtResultMaxValue.Text)
            ' The step is an Integer, so a fractional increment is rounded before use. When min
            ' does not exceed max, a step of 0 never advances the loop, and the run is stopped by
            ' the 100-band cap.
            nextvalue = Val(txtResultIncrementValue.Text)


            For converted = converted To nextvalue1 Step nextvalue

                index1 = dgIntervals.Rows.Add
                StartRow = index1
                stratacount = stratacount + 1
                ' The check fires while adding the 101st band, so at most 100 bands are accepted.
                ' Example: min 0, max 1000, step 10 gives 101 bands and is rejected; step 11 gives
                ' 91 and passes.
                If stratacount > 100 Then
                    dgIntervals.Rows.Clear()
                    MessageBox.Show("Stratification cannot be set for more than 100 Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                    Me.DialogResult = System.Windows.Forms.DialogResult.None
                    Exit Sub
                End If
                With dgIntervals
                    ' Values containing a decimal point are shown with two decimals, and whole
                    ' numbers are stored as they are. The upper cell applies the same rule to
                    ' lower + increment - 1.
                    .Rows(StartRow).Cells(0).Value = IIf(InStr(converted, ".") > 0, Format(converted, "###################0.00"), converted)
                    ' gLowerBound and gUpperBound receive the same values here, but OK clears both
                    ' lists and rebuilds them from the grid.
                    gLowerBound.Add(.Rows(StartRow).Cells(0).Value)
                    .Rows(StartRow).Cells(1).Value = IIf(InStr(converted + Val(txtResultIncrementValue.Text) - 1, ".") > 0, Format(converted + Val(txtResultIncrementValue.Text) - 1, "###################0.00"), converted + Val(txtResultIncrementValue.Text) - 1)
                    gUpperBound.Add(.Rows(StartRow).Cells(1).Value)
                End With

            Next
            ' After the loop, StartRow is the last band; its upper bound is replaced by the true
            ' maximum so that the final band ends exactly at max.
            dgIntervals.Rows(StartRow).Cells(1).Value = maxvalue
            Dim uppercount As Integer
            uppercount = gUpperBound.Count - 1
            gUpperBound(uppercount) = maxvalue
        Catch
            MessageBox.Show("Please set Stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Me.DialogResult = System.Windows.Forms.DialogResult.None
        End Try
    End Sub

    ''' <summary>
    ''' Validates the intervals and publishes every setting to the run and audit-log globals. It
    ''' then either records a template step or runs the stratification and shows the results.
    ''' </summary>
    Private Sub buttonOk_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles buttonOk.Click

        Try
            ' Errors are ignored when no field is selected. The stratify field is recorded even if
            ' validation below later stops the run.
            SamplingLoadFields.Add(cboFieldToStratify.SelectedItem.ToString)
        Catch ex As Exception

        End Try

        EmptyGlobalVariables()
        STartProgressBar()

        gReActualcond = Nothing
        Dim rowcnt As Integer
        ' Rows.Count includes the blank new row when adding rows is allowed, which is why the
        ' bound loop stops at rowcnt - 2.
        rowcnt = dgIntervals.Rows.Count

        ' Bounds left by Fill are discarded, so the grid is the only source of bands for the run.
        gLowerBound.Clear()
        gUpperBound.Clear()
        gReGroupBy = Nothing
        gReGroupByQry = Nothing
        Dim Maxvalue As Integer
        Maxvalue = dgIntervals.RowCount
        If dgIntervals.RowCount = 0 Then
            EndProgressBar()
            MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub
        ElseIf dgIntervals.RowCount = 1 And dgIntervals.Rows.Item(0).Cells(0).Value = Nothing Then
            EndProgressBar()
            MessageBox.Show("Please fill the Intervals", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Me.DialogResult = System.Windows.Forms.DialogResult.None
            Exit Sub

        End If

        Try

            ' Both lists were cleared just above, so this block always runs and rebuilds the
            ' bounds row by row; any lower or upper cell that is not numeric stops the run.
            If gLowerBound.Count = 0 And gUpperBound.Count = 0 Then
                With dgIntervals
                    ' Example: five bands plus the new row give rowcnt 6, so i runs from 0 to 4.
                    For i = 0 To rowcnt - 2
                        If IsNumeric(.Rows(i).Cells(0).Value) = True Then
                            gLowerBound.Add(.Rows(i).Cells(0).Value)
                        Else
                            EndProgressBar()
                            MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Me.DialogResult = System.Windows.Forms.DialogResult.None
                            Exit Sub
                        End If

                        If IsNumeric(.Rows(i).Cells(1).Value) = True Then
                            gUpperBound.Add(.Rows(i).Cells(1).Value)
                        Else
                            EndProgressBar()
                            MessageBox.Show("Please enter numeric values for stratums", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                            Me.DialogResult = System.Windows.Forms.DialogResult.None
                            Exit Sub
                        End If

                    Next
                End With
            End If

            gmax = Nothing
            gmin = Nothing
            Dim rwcount As Integer
            rwcount = dgIntervals.Rows.Count - 1

            Try

                ' gmin is the first band's lower bound and gmax the last band's upper bound.
                ' rwcount is Rows.Count - 1, so rwcount - 1 skips the trailing new row. Failures
                ' here are ignored and leave both values Nothing.
                gmin = dgIntervals.Rows(0).Cells(0).Value
                gmax = dgIntervals.Rows(rwcount - 1).Cells(1).Value
            Catch

            End Try

            gReFirstFld = "[" & cboFieldToStratify.Text & "]"

            gReSecFld = "[" & cboFieldToTotal.Text & "]"

            gReMinVal = txtResultMinValue.Text

            gReMaxVal = txtResultMaxValue.Text

            gReIncrVal = txtResultIncrementValue.Text

            AddGroupByFieldsPost(lstGrpSelFlds)

            gReRngFrom = txtFrom.Text

            gReRngTo = txtTo.Text

            EmptyAuditLogVariables()
            ' These audit copies are taken again below, once the condition has been worked out.
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgReMaxVal = gReMaxVal
            ALgReIncrVal = gReIncrVal
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            ALgReCondtoDisp = gReCondtoDisp
            ALgReActualcond = gReActualcond
            ALgReActualFuncName = "SNumeric"
            ALgRechkFunc = "SNumeric"

            ' The stratify field may not also be a checked group-by field. Under Option Compare
            ' Text this match ignores case.
            For ixrx As Integer = 0 To lstGrpSelFlds.Items.Count - 1
                If lstGrpSelFlds.GetItemChecked(ixrx) = True Then

                    If cboFieldToStratify.Text = lstGrpSelFlds.Items.Item(ixrx) Then
                        EndProgressBar()
                        MessageBox.Show("Cannot Group by field " + cboFieldToStratify.Text + "", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Me.DialogResult = System.Windows.Forms.DialogResult.None
                        Exit Sub
                    End If

                End If
            Next

            Try
                ' When a saved template is being updated, its old row is marked modified and
                ' deleted so the new settings replace it; failures are ignored.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If

            Catch ex As Exception

            End Try


            ' Trim$(...) = Nothing is true for blank text. With all rows selected, a condition
            ' becomes both the displayed text and a WHERE clause. With a row range only the
            ' display text is set, and gReActualcond stays Nothing from the start of this method.
            If OptAll.Checked = True And Trim$(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing

            ElseIf OptAll.Checked = True And Trim$(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim$(txtCondition.Text)
                gReActualcond = " WHERE " & Trim$(txtCondition.Text)

            ElseIf OptRange.Checked = True And Trim$(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim$(txtCondition.Text)

            ElseIf OptRange.Checked = True And Trim$(txtCondition.Text) <> Nothing Then

                gReCondtoDisp = Trim$(txtCondition.Text)

            End If
            ' Called a second time, after the condition is settled, together with a second copy of
            ' the range and audit values.
            AddGroupByFieldsPost(lstGrpSelFlds)

            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            ALgReFirstFld = gReFirstFld
            ALgReSecFld = gReSecFld
            ALgReMinVal = gReMinVal
            ALgReMaxVal = gReMaxVal
            ALgReIncrVal = gReIncrVal
            ALgReintFld = gReintFld
            ALgRePeriodType = gRePeriodType
            ALgReCondtoDisp = gReCondtoDisp
            ALgReActualcond = gReActualcond
            ALgReRngFrom = gReRngFrom
            ALgReRngTo = gReRngTo
            Try
                ' Bounds are joined with commas onto whatever the audit strings already hold, and
                ' the trailing comma is trimmed. Example: lower bounds 5, 15 and 25 append
                ' 5,15,25.
                Dim lowercount1, uppercount1 As Integer
                lowercount1 = gLowerBound.Count - 1
                For i1 As Integer = 0 To lowercount1
                    ALgLowerBound = ALgLowerBound & gLowerBound(i1) & ","
                Next
                ALgLowerBound = ALgLowerBound.TrimEnd(",")

                uppercount1 = gUpperBound.Count - 1
                For i2 As Integer = 0 To uppercount1
                    AlgUpperBound = AlgUpperBound & gUpperBound(i2) & ","
                Next
                AlgUpperBound = AlgUpperBound.TrimEnd(",")
            Catch ex As Exception

            End Try
            GFName = "StraRandomNumeric"
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.DisplayFormulaBar = True
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            ' When eCTemp is Yes, the run is only recorded as a template step; otherwise the query
            ' runs now.
            If eCTemp = "Yes" Then
                gReReRunStatus = False
                temp_GFunName = "Sampling- Stratified-Numeric"
                AddTo_TemplateLog(1)
            Else
                Dim FrmNavigate As New FrmNavigate
                STartProgressBar()
                With FrmNavigate
                    ' A True result means the run succeeded, and the code then reads the result
                    ' rows from cDs. A harmonised sheet jumps straight to L1, bypassing the final
                    ' EndProgressBar, and an empty result stops with a message.
                    If FrmResultsEarlyBinding() = True Then


                        If HarmoniseSheetStatus = "HarmonisedTrue" Then
                            Me.Close()
                            GoTo L1
                        ElseIf cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub

                        End If
                    Else
                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub

                    End If
                    EndProgressBar()
                    ''======================Audit_Review_Log=====================''
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                    ''======================Audit_Review_Log=====================''

                    FrmNavigate.DataGridView1.DoubleBuffered(True)

                    ' The result window is modal, so this handler waits for it to close before
                    ' disposing it.
                    .ShowDialog()
                    .Dispose()
                End With

            End If

        Catch ex As Exception
            ' Any failure during the run closes the form, still colours and autofits the active
            ' sheet, and shows the shared error message.
            Me.Close()
            Globals.ThisAddIn.Application.ActiveSheet.tab.colorindex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault

            Exit Sub
        End Try

        EndProgressBar()
' L1 is also the target of the harmonised-sheet path. Every path that reaches here turns Excel
' alerts and screen refresh back on and resets the cursor.
L1:     Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
    End Sub

    ''' <summary>
    ''' Copies the rows in cDs into a new worksheet by way of a hidden navigation grid and the
    ''' clipboard, then names and formats the sheet.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()

        Dim FrmNavigate1 As New FrmNavigate

        With FrmNavigate1
            ' With no rows the grid stays unbound, so the RowCount test below reports that no
            ' records met the criteria.
            If cDs.Tables(0).Rows.Count <> 0 Then
                FrmNavigate1.DataGridView1.DataSource = cDs.Tables(0)
            Else


            End If
            If FrmNavigate1.DataGridView1.RowCount = 0 Then
                MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                Dim objSheet As Object


                ' The new sheet is placed after the active sheet and becomes the active one, which
                ' every line below relies on.
                objSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.name))

                Try
                    ' A name already recorded in temp_sheetnames, or any rename failure such as a
                    ' duplicate sheet name, gets the current second appended, for example
                    ' Temp_Stratified_Numeric_42.
                    If temp_sheetnames.Contains("Temp_Stratified_Numeric") Then
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "Temp_Stratified_Numeric" & "_" & Now.Second
                    Else
                        Globals.ThisAddIn.Application.ActiveSheet.Name = "Temp_Stratified_Numeric"
                    End If
                Catch
                    Globals.ThisAddIn.Application.ActiveSheet.Name = "Temp_Stratified_Numeric" & "_" & Now.Second
                End Try

                Dim column As Integer
                ' Headers are written from the table's columns into row 1, one cell per column
                ' starting at column 1.
                For column = 0 To cDs.Tables(0).Columns.Count - 1
                    Globals.ThisAddIn.Application.ActiveSheet.cells(1, column + 1) = cDs.Tables(0).Columns(column).ToString
                Next
                Dim objActiveSheet As Object
                Dim missing As Object

                objActiveSheet = Globals.ThisAddIn.Application.ActiveSheet
                missing = System.Reflection.Missing.Value

                With objActiveSheet
                    .Range("A1", missing).EntireRow.Font.Bold = True

                    ' Data is copied without header text because the headers are already in row 1.
                    ' Pasting starts at A2 and spans RowCount rows, so 10 rows end at row 11.
                    FrmNavigate1.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                    FrmNavigate1.DataGridView1.SelectAll()

                    Dim data As String = TryCast(FrmNavigate1.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                    Clipboard.SetText(data, TextDataFormat.UnicodeText)
                    .Range("A2" & ":" & (ConvertToLetter(FrmNavigate1.DataGridView1.ColumnCount)) & CStr(FrmNavigate1.DataGridView1.RowCount + 1), missing).Select()
                    .Paste()
                    Clipboard.Clear()
                End With

                ' Recording the name lets the next call detect the clash and pick a suffixed name.
                temp_sheetnames.Add(Globals.ThisAddIn.Application.ActiveSheet.Name)
                releaseObject1(objActiveSheet)

                Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignTop
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft
                Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                ' Selecting row 2 before freezing panes keeps the header row fixed while
                ' scrolling.
                Globals.ThisAddIn.Application.ActiveSheet.Rows(2).Select()
                Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()


                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Microsoft.Office.Interop.Excel.XlVAlign.xlVAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignCenter
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
                Globals.ThisAddIn.Application.ActiveSheet.columns.autofit
                ' Closes this form, then hides and disposes the helper navigation form, which
                ' served only as a copy buffer.
                Close()
                FrmNavigate1.Hide()
                FrmNavigate1.Dispose()
                FrmNavigate1 = Nothing
                Me.Cursor = Cursors.Default

            End If
        End With

    End Sub

    ''' <summary>
    ''' Releases the COM reference to the sheet, then forces a garbage collection in Finally whether
    ''' or not the release succeeded.
    ''' </summary>
    Private Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

    End Sub

    ''' <summary>
    ''' Rebuilds the group-by selection from a saved comma-separated list. Brackets are stripped, so
    ''' [Region],[Branch] becomes Region and Branch, and each name is checked by exact,
    ''' case-insensitive match; names that are not in the list are skipped.
    ''' </summary>
    Private Sub Read_Fields_From_Global_DataTable()
        Temp_rerun_ALgRetypofFunc = Temp_rerun_ALgRetypofFunc.Replace("[", String.Empty).Replace("]", String.Empty)
        Dim RowHeaders As String() = Temp_rerun_ALgRetypofFunc.Split(New Char() {","c})

        For iIndex As Integer = 0 To RowHeaders.Length - 1
            lstGrpSelFlds.SelectedIndex = lstGrpSelFlds.FindStringExact(RowHeaders(iIndex))
            If lstGrpSelFlds.SelectedIndex = -1 Then
                Continue For
            End If
            lstGrpSelFlds.SetItemCheckState(lstGrpSelFlds.SelectedIndex, CheckState.Checked)
        Next
        ' The saved condition text is restored along with the fields.
        txtCondition.Text = Temp_rerun_ALgReCondtoDisp
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The Using block disposes the tip dialog once it closes.
        Using frmQucikTip As New Frm_TipOftheDay
            frmQucikTip.ShowDialog()
        End Using
    End Sub



End Class

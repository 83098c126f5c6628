' Lets the user pick a primary and a secondary column, either on one worksheet or on two
' worksheets of the active workbook, and lists the distinct primary values that do or do not have
' a match in the secondary column. Load fills the sheet and column lists from the add-in's global
' field lists and the active workbook. Choosing a secondary sheet reads that sheet's header row
' and its column schema through an ACE OLE DB connection. OK checks the selections, then one of
' the two Validate routines builds an SQL string in gREQryStr and passes control to
' FrmResultsEarlyBinding and a FrmNavigate form, which shows or exports the result. Excel screen
' updating and alerts stay off from Load until OK or Cancel turns them back on, and Option Compare
' Text makes every string = and <> in this class case-insensitive.
Option Compare Text

Public Class Frm_Validate_DataExistence
    Dim NumField As New List(Of String)
    ''' <summary>
    ''' Header names from row 1 of the secondary sheet, with "." replaced by "#". In
    ''' multiple-worksheet mode these fill cb_SecondaryColumn.
    ''' </summary>
    Dim OrderFields As New List(Of String)
    ''' <summary>
    ''' Column schema rows returned by the ACE provider for the secondary sheet. Its rows are
    ''' cleared each time a different secondary sheet is picked.
    ''' </summary>
    Dim Schemadt As New DataTable
    Dim oleConn As OleDb.OleDbConnection
    Dim pathname As String = Nothing
    ''' <summary>
    ''' RowCount holds the used-range row count of the secondary sheet, converted to a string.
    ''' </summary>
    Dim RowCount, Condition As String
    ''' <summary>
    ''' Set to the active workbook's path when single-workbook mode is chosen, and to the browsed
    ''' file when a workbook is opened through Browse.
    ''' </summary>
    Dim wbFileName As String = Nothing
    Private Sub Frm_Validate_DataExistence_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Call Stylize(Me)

            ' The form needs both the global field list and at least one date field. If either is
            ' empty, the form disposes itself before it is shown.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If

            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If

            Try
                ' These stay off after Load returns. Btn_OK_Click and Btn_Cancel_Click are the
                ' places that switch them back on.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
                cboPrimarySheet.Items.Add(ShtName)
                cboPrimarySheet.SelectedIndex = 0

                ' The active sheet is always the only primary choice here, so it is left out of
                ' the secondary list. The name test is case-insensitive because of Option Compare
                ' Text.
                For Each Sht In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    If Sht.name <> ShtName Then
                        cboSecondarySheet.Items.Add(Sht.Name)
                    End If
                Next
                ' Setting index 0 raises cboSecondarySheet_SelectedIndexChanged, which loads that
                ' sheet's columns. If the active sheet is the workbook's only sheet, the list is
                ' empty, this line throws, and the catch ends the progress bar.
                cboSecondarySheet.SelectedIndex = 0
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False


            Catch ex As Exception
                EndProgressBar()
            End Try


            For i = 0 To gCFOrderFields.Count - 1
                cb_PrimaryColumn.Items.Add(gCFOrderFields.Item(i))
            Next

            AddGroupByFieldsPre(lstSelFldsToDisplay)

            ' Setting Checked to a value it already has raises no CheckedChanged event. Toggling
            ' it three times makes SelectAll run on lstSelFldsToDisplay whatever its starting
            ' state.
            chk_SelectAllFields.Checked = True
            chk_SelectAllFields.Checked = False
            chk_SelectAllFields.Checked = True


        Catch ex As Exception
        End Try
    End Sub


    Private Sub rb_Singleworkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Singleworkbook.CheckedChanged


        ' Only the checked button acts, because CheckedChanged also fires on the button that is
        ' being cleared.
        If rb_Singleworkbook.Checked = True Then
            wbFileName = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            txt_FilePath.Visible = False
            btn_Browse.Visible = False
        End If
    End Sub

    Private Sub rb_MultipleWorkbook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_MultipleWorkbook.CheckedChanged

        If rb_MultipleWorkbook.Checked = True Then
            txt_FilePath.Visible = True
            btn_Browse.Visible = True
        End If
    End Sub

    Private Sub rb_singleWorksheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_singleWorksheet.CheckedChanged
        If rb_singleWorksheet.Checked = True Then

            ' In single-worksheet mode the primary and secondary columns come from the same sheet,
            ' so the secondary sheet picker is hidden.
            lblSecondaryFields.Visible = False
            cboSecondarySheet.Visible = False

        End If

    End Sub

    Private Sub rb_Multipleworksheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Multipleworksheet.CheckedChanged
        If rb_Multipleworksheet.Checked = True Then

            lblSecondaryFields.Visible = True
            cboSecondarySheet.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds every list that depends on the secondary sheet. It clears the old lists first so
    ''' that columns from a previously chosen sheet do not linger.
    ''' </summary>
    Private Sub cboSecondarySheet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSecondarySheet.SelectedIndexChanged
        cb_SecondaryColumn.Items.Clear()
        NumField.Clear()
        OrderFields.Clear()
        Schemadt.Rows.Clear()

        Try
            pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            Dim i, y
            Try
                ' Row 1 of the used range is treated as the header row. Blank header cells are
                ' skipped, so a sheet with headers A, empty, C yields two entries.
                RowCount = Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).UsedRange.Rows.Count
                y = Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).UsedRange.Columns.Count
                For i = 1 To y
                    If Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).Cells(1, i).value IsNot Nothing Then
                        Dim sd As String
                        sd = Globals.ThisAddIn.Application.Worksheets(cboSecondarySheet.SelectedItem.ToString).Cells(1, i).value
                        ' The ACE Excel provider exposes a period in a header as "#", so the
                        ' stored names match the column names used in the SQL.
                        sd = sd.Replace(".", "#")
                        OrderFields.Add(sd)
                    End If
                Next
            Catch ex As Exception
            End Try

            ' The connection always opens the active workbook, with HDR=YES, so the first row
            ' becomes the column names.
            oleConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & pathname & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
            oleConn.Open()
            ' The restriction array is catalog, schema, table. The ACE provider names a worksheet
            ' table as the sheet name followed by "$", quoted when the name contains a space.
            Schemadt = oleConn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, If(cboSecondarySheet.SelectedItem.ToString.Contains(" "), "'" & cboSecondarySheet.SelectedItem.ToString & "$'", cboSecondarySheet.SelectedItem.ToString & "$")})
            ' Each schema row whose DATA_TYPE equals one of the listed provider codes adds its
            ' COLUMN_NAME to NumField. Rows with other codes are ignored.
            For x = 0 To Schemadt.Rows.Count - 1
                Dim DT = Schemadt.Rows(x).Item("DATA_TYPE")
                If DT = 3 OrElse DT = 4 OrElse DT = 2 OrElse DT = 14 OrElse DT = 5 OrElse DT = 131 OrElse DT = 16 OrElse DT = 21 OrElse DT = 19 OrElse DT = 18 OrElse DT = 17 OrElse DT = 20 Then
                    NumField.Add(Schemadt.Rows(x).Item("COLUMN_NAME").ToString)
                ElseIf (DT = 6) Then
                    NumField.Add(Schemadt.Rows(x).Item("COLUMN_NAME").ToString)
                End If
            Next
            oleConn.Close()
            For k = 0 To OrderFields.Count - 1
                cb_SecondaryColumn.Items.Add(OrderFields.Item(k))
            Next
            ' The false-then-true toggle forces the CheckedChanged handler to run again, so every
            ' display field ends up checked after the sheet changes.
            chk_SelectAllFields.Checked = False
            chk_SelectAllFields.Checked = True
        Catch ex As Exception
            EndProgressBar()
        End Try


    End Sub

    ''' <summary>
    ''' Refills the secondary column list with every candidate except the chosen primary column.
    ''' Single-worksheet mode draws from the global gCFOrderFields, and any other mode draws from
    ''' the secondary sheet's header names.
    ''' </summary>
    Private Sub cb_PrimaryColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_PrimaryColumn.SelectedIndexChanged
        cb_SecondaryColumn.Items.Clear()
        If rb_singleWorksheet.Checked = True Then
            For i = 0 To gCFOrderFields.Count - 1
                If gCFOrderFields.Item(i) <> cb_PrimaryColumn.SelectedItem.ToString Then
                    cb_SecondaryColumn.Items.Add(gCFOrderFields.Item(i))
                End If
            Next
        Else
            For i = 0 To OrderFields.Count - 1
                If OrderFields(i) <> cb_PrimaryColumn.SelectedItem.ToString Then
                    cb_SecondaryColumn.Items.Add(OrderFields.Item(i))
                End If
            Next

        End If

    End Sub

    Private Sub btn_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Browse.Click
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Filter = "Excel Files (*.xlsx)|*.xlsx"
        OpenFileDialog1.ShowDialog()
        txt_FilePath.Text = OpenFileDialog1.FileName.ToString
        wbFileName = txt_FilePath.Text
        ' Opening the file makes it the active workbook. The ActiveSheet and ActiveWorkbook reads
        ' below, and the secondary-sheet handler triggered by index 0, therefore all refer to the
        ' newly opened file.
        Globals.ThisAddIn.Application.Workbooks.Open(txt_FilePath.Text)
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Globals.ThisAddIn.Application.DisplayAlerts = False
        ShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
        For Each Sht In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            If Sht.name <> ShtName Then
                cboSecondarySheet.Items.Add(Sht.Name)
                cboPrimarySheet.Items.Add(Sht.Name)
            End If
        Next
        cboPrimarySheet.SelectedItem = ShtName
        cboSecondarySheet.SelectedIndex = 0
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True

    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' The checks run in a fixed order and stop at the first failure, marking one control each
        ' time. The form stays open so the user can correct that control.
        ErrorProvider1.Clear()

        If rb_singleWorksheet.Checked = True Then
            If cb_PrimaryColumn.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_PrimaryColumn, "Select the Primary to validate.")
                Exit Sub
            End If
            If cb_SecondaryColumn.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecondaryColumn, "Select the Secondary to validate.")
                Exit Sub
            End If
            If lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Call ValidateSingleSheets()
        ElseIf Me.rb_Multipleworksheet.Checked = True Then

            If cboSecondarySheet.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cboSecondarySheet, "Select the Secondary to validate.")
                Exit Sub
            End If
            If cb_PrimaryColumn.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_PrimaryColumn, "Select the Primary fields to validate.")
                Exit Sub
            End If
            If cb_SecondaryColumn.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecondaryColumn, "Select the Secondary fields to validate.")
                Exit Sub
            End If
            If lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Call ValidateMultiplesSheets()

        End If

        ' This point is reached after either validation routine returns, or directly when neither
        ' worksheet mode is checked. In both cases Excel's display settings are restored before
        ' the form closes.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        EndProgressBar()
        Me.Close()
    End Sub

    Private Sub chk_SelectAllFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SelectAllFields.CheckedChanged

        If chk_SelectAllFields.Checked Then
            SelectAll(lstSelFldsToDisplay)
        ElseIf Not chk_SelectAllFields.Checked Then
            UnSelectAll(lstSelFldsToDisplay)
        End If
    End Sub

    ''' <summary>
    ''' Compares two columns of the primary sheet against each other. Both SQL aliases, pf and sf,
    ''' refer to the same worksheet table.
    ''' </summary>
    Protected Sub ValidateSingleSheets()
        resultform = False
        Dim PrimarySheetName As String = Nothing
        PrimarySheetName = cboPrimarySheet.SelectedItem.ToString
        StartPrB()

        Dim FinalString As String = Nothing
        gRESelFld_ToDis.Clear()

        ' Copies the checked display fields, in list order, into the shared gRESelFld_ToDis list,
        ' which is cleared first.
        For i = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
            gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(i))
            FinalString += "[" & lstSelFldsToDisplay.CheckedItems(i).ToString & "]" & ","
        Next
        FinalString = FinalString.TrimEnd(",")
        SinglsheetOrMultipleSheet = ("Single")
        ' resultform is True from here on within this routine, which selects ShowDialog rather
        ' than ExportToExcel further down.
        resultform = True

        Try

            Dim PrimaryField, SecondaryField As String
            PrimaryField = Nothing
            PrimaryField = cb_PrimaryColumn.SelectedItem.ToString
            SecondaryField = Nothing
            SecondaryField = cb_SecondaryColumn.SelectedItem.ToString
            gReFirstFld = PrimarySheetName & "$"
            GFName = ("ValidateExistence")
            cDs = New DataSet
            ' Example for InBoth: primary values {1,2,3} and secondary values {2,3,4} give 2 and
            ' 3. For InPrimary the same values give 1, the primary values with no matching
            ' secondary value.
            If rb_InBoth.Checked Then
                gREQryStr = "Select distinct [" & PrimaryField & "] from [" & gReFirstFld & "] pf, [" & gReFirstFld & "] sf where pf." & PrimaryField & "  = sf." & SecondaryField & "" & ""
            ElseIf rb_InPrimary.Checked Then
                gREQryStr = "SELECT DISTINCT [" & PrimaryField & "] FROM [" & gReFirstFld & "] pf WHERE NOT EXISTS( SELECT * FROM [" & gReFirstFld & "] sf WHERE pf." & PrimaryField & "  = sf." & SecondaryField & ")"
            ElseIf rb_InSecondary.Checked Then
                gREQryStr = "SELECT DISTINCT [" & PrimaryField & "] FROM [" & gReFirstFld & "] sf WHERE NOT EXISTS( SELECT * FROM [" & gReFirstFld & "] pf WHERE  pf." & PrimaryField & " = sf." & SecondaryField & " )"
            End If

            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

            Dim mFrmRs As New FrmNavigate
            With mFrmRs
                If (FrmResultsEarlyBinding) Then
                    ' This line reads cDs.Tables(0) from the DataSet freshly created above. It
                    ' therefore relies on FrmResultsEarlyBinding having added a table to cDs.
                    If cDs.Tables(0).Rows.Count = 0 Then
                        EndProgressBar()
                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    Try
                        mFrmRs.DataGridView1.DataSource = cDs.Tables(0)
                        DrillDataSet = New DataSet
                        Dim oleDc As OleDb.OleDbCommand = Nothing
                        Dim oleDa As OleDb.OleDbDataAdapter = Nothing
                        Dim ds As DataSet = New DataSet
                        Dim DrillConnect As OleDb.OleDbConnection = Nothing
                        DrillConnect = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";" & "Extended Properties=""Excel 12.0;HDR=YES;""")
                        DrillConnect.Open()
                        Dim CommandText As String = Nothing
                        ' Each grid row's first cell becomes CelValue and drives one command. That
                        ' command's results are merged into DrillDataSet, and the per-row catch
                        ' lets a failing row be skipped without stopping the loop.
                        For i = 0 To mFrmRs.DataGridView1.Rows.Count - 1
                            Dim Condition As String = Nothing
                            CelValue = mFrmRs.DataGridView1.Rows(i).Cells(0).Value
                            Try
                                ds = New DataSet()
                                oleDc = New OleDb.OleDbCommand(Condition, DrillConnect)
                                oleDc.CommandType = CommandType.Text
                                oleDc.CommandTimeout = 300
                                ' This call passes Nothing, so AssignParameters returns without
                                ' adding parameters.
                                AssignParameters(oleDc, Nothing)
                                oleDa = New OleDb.OleDbDataAdapter(oleDc)
                                oleDa.Fill(ds)
                                oleDc.Cancel()
                                If IsNothing(DrillDataSet) Then
                                    DrillDataSet = ds
                                Else
                                    DrillDataSet.Merge(ds)
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                        DrillConnect.Close()

                        ' After the loop, both the grid and cDs are pointed at the merged
                        ' drill-down results in place of the first query result.
                        mFrmRs.DataGridView1.DataSource = DrillDataSet.Tables(0)
                        cDs = New DataSet
                        cDs = DrillDataSet

                        EndProgressBar()
                        If Not resultform Then
                            If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                mFrmRs.DataGridView1.DataSource = DrillDataSet.Tables(0)
                            End If
                            .ExportToExcel()
                        Else
                            .ShowDialog()
                            .Dispose()
                        End If

                    Catch ex As Exception

                    End Try

                Else
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    ' This is reached when FrmResultsEarlyBinding returns False. Excel's display
                    ' settings are restored before the message box is shown.
                    System.Windows.Forms.MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "RalveVik-Soft", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)

                End If
            End With

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Same flow as ValidateSingleSheets, with two differences: the sf alias refers to the
    ''' secondary worksheet, and the results go straight to show or export with no per-row
    ''' drill-down step.
    ''' </summary>
    Protected Sub ValidateMultiplesSheets()
        resultform = False

        Dim PrimarySheetName As String = Nothing
        PrimarySheetName = cboPrimarySheet.SelectedItem.ToString
        StartPrB()

        Dim FinalString As String = Nothing
        gRESelFld_ToDis.Clear()

        For i = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
            gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems(i))
            FinalString = FinalString & "[" & lstSelFldsToDisplay.CheckedItems(i).ToString & "]" & ","
        Next

        FinalString = FinalString.TrimEnd(",")
        SinglsheetOrMultipleSheet = ("Multiple")
        resultform = True


        Try


            Dim PrimaryField, SecondaryField As String
            PrimaryField = Nothing
            PrimaryField = cb_PrimaryColumn.SelectedItem.ToString
            SecondaryField = Nothing
            SecondaryField = cb_SecondaryColumn.SelectedItem.ToString
            gReFirstFld = PrimarySheetName & "$"
            GFName = ("ValidateExistence")
            ' The secondary sheet name is used unquoted with "$" appended. This differs from the
            ' schema lookup, which adds quotes around names containing a space.
            gReSecFld = cboSecondarySheet.SelectedItem.ToString & "$"
            cDs = New DataSet
            If rb_InBoth.Checked Then
                gREQryStr = "Select distinct [" & PrimaryField & "] from [" & gReFirstFld & "] pf, [" & gReSecFld & "] sf where pf." & PrimaryField & "  = sf." & SecondaryField & "" & ""
            ElseIf rb_InPrimary.Checked Then
                gREQryStr = "SELECT DISTINCT [" & PrimaryField & "] FROM [" & gReFirstFld & "] pf WHERE NOT EXISTS( SELECT * FROM [" & gReSecFld & "] sf WHERE pf." & PrimaryField & "  = sf." & SecondaryField & ")"
            ElseIf rb_InSecondary.Checked Then
                gREQryStr = "SELECT DISTINCT [" & PrimaryField & "] FROM [" & gReFirstFld & "] sf WHERE NOT EXISTS( SELECT * FROM [" & gReSecFld & "] pf WHERE  pf." & PrimaryField & " = sf." & SecondaryField & " )"
            End If

            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            Dim mFrmRs As New FrmNavigate
            With mFrmRs
                If (FrmResultsEarlyBinding) Then
                    If cDs.Tables(0).Rows.Count = 0 Then
                        EndProgressBar()
                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                    If Not resultform Then
                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                            mFrmRs.DataGridView1.DataSource = DrillDataSet.Tables(0)
                        End If
                        .ExportToExcel()
                    Else
                        .ShowDialog()
                        .Dispose()
                    End If
                Else
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    System.Windows.Forms.MessageBox.Show("Error in Result Binding" & vbCrLf & WINCER_Err_Msg, "RalveVik-Soft", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                End If
            End With

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds each given parameter to the command in array order, and does nothing when the array is
    ''' Nothing. It is Shared because it touches only its arguments.
    ''' </summary>
    Private Shared Sub AssignParameters(ByVal cmd As OleDb.OleDbCommand, ByVal cmdParameters() As OleDb.OleDbParameter)
        If (cmdParameters Is Nothing) Then Return
        For Each parm As OleDb.OleDbParameter In cmdParameters
            cmd.Parameters.Add(parm)
        Next
    End Sub


End Class

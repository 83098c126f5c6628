' Lets the user pick one column, build one filter condition on it, and run it either against a
' server table or against the workbook at path s through the ACE OLE DB provider, showing the
' matching rows in a grid or on a new worksheet. Selecting a column sets SelField, sorts the
' column into date, number/money or text by the global gCFDate, gCFNum, gCFMoney and gCFStr lists,
' enables the matching controls and loads its distinct values. The option handlers then write a
' readable condition into RTB, and LoadQuery_Click turns RTB (or, for dates, the picker values)
' into a WHERE clause, so a column must be chosen first. When Chk_3DReports is checked,
' PivotTableMacro, CreateNewSheet and Alignment run in that order on the result, passing sheet
' names through ASheetName, PSheetName and ResultShtName. Option Compare Text makes every =
' comparison of strings in this file ignore case.
Option Compare Text
Imports System.Data.OleDb
Imports PRISAREX_PF
''' <summary>
''' All query state lives in the form's fields and in globals such as gReFirstFld, res, tabname and
''' s, so each handler reads whatever the previous handlers left behind.
''' </summary>
Public Class FrmQueryByValues
    ''' <summary>
    ''' Holds the selected column name. After a column is selected it is wrapped in square brackets,
    ''' and it is concatenated directly into SQL and into the RTB preview text.
    ''' </summary>
    Public SelField
    ''' <summary>
    ''' Character count of the selected column's name as it appears in the list, taken before the
    ''' brackets are added.
    ''' </summary>
    Public SelfieldLen
    Public SecRelType As String
    Public SecRelName As String
    ''' <summary>
    ''' Parallel lists filled by CompPriFlds: entry j of PriColType is the type label of the column
    ''' named at entry j of PriColName. Nothing clears them, so every call appends more entries.
    ''' </summary>
    Public PriColType = New ArrayList
    Public PriColName = New ArrayList
    ''' <summary>
    ''' Collects one LIKE or IS NULL test per chosen value in ColConListB_Click, with each test
    ''' joined by " or ".
    ''' </summary>
    Public charField As String
    Public FieldType
    ''' <summary>
    ''' Scratch SQL text. The column-selection handler stores the distinct-values query here, and
    ''' LoadQuery_Click later overwrites it with the final SELECT.
    ''' </summary>
    Public res
    ''' <summary>
    ''' Set to " AND " or " OR " by the CBKAnd and CBKOr handlers.
    ''' </summary>
    Public ChkVal As String = " AND "
    ''' <summary>
    ''' Name of the query-result sheet that PivotTableMacro pivots and finally deletes.
    ''' </summary>
    Dim ASheetName As String = Nothing
    ''' <summary>
    ''' Name of the pivot sheet. CreateNewSheet places the result sheet after it, and
    ''' PivotTableMacro removes it unless the pivot is to be kept.
    ''' </summary>
    Dim PSheetName As String = Nothing
    ''' <summary>
    ''' Name of the static copy of the pivot that CreateNewSheet creates and that Alignment formats.
    ''' </summary>
    Dim ResultShtName As String = Nothing
    ''' <summary>
    ''' Name of the workbook that is active when the form loads.
    ''' </summary>
    Dim Cp As String = Nothing


    ''' <summary>
    ''' Prepares the form. It sets the tip caption and OK caption from the mode flags, resets the 3D
    ''' report globals, fills the column list and disables every value control until a column is
    ''' chosen.
    ''' </summary>
    Private Sub FrmQueryByValues_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only the sampling flag changes the tip text. Every branch gives "Query" when
        ' Sampling_Status is set and "Dynamic Query" otherwise.
        If eCAAT_BI_SelectState Then
            QuickTip = "Dynamic Query"
        ElseIf eCAAT_Pro_SelectState Then
            QuickTip = "Dynamic Query"
        ElseIf SCAAT_SelectState Then
            If Sampling_Status Then
                QuickTip = "Query"
            Else
                QuickTip = "Dynamic Query"
            End If
        Else
            If Sampling_Status Then
                QuickTip = "Query"
            Else
                QuickTip = "Dynamic Query"
            End If
        End If
        ' PivotTableMacro and Alignment read these globals. They are reset on every load, so the
        ' report options start empty and every total or keep flag starts as "False" unless they
        ' are set again before the query runs.
        MonthlyReportResultOption = ""
        MonthlyReportSumOfDays = ""
        MonthlyReportDateFld = ""
        MonthlyReportCharFld = ""
        MonthlyReportNumFld = ""
        MonthlyReportRowTotal = "False"
        MonthlyReportColumnTotal = "False"
        MonthlyReportPivotResult = "False"

        ' The same OK button runs the query, and its caption reads "Sample" in sampling mode.
        Try
            If Sampling_Status Then
                LoadQuery.Text = "Sample"
            Else
                LoadQuery.Text = "OK"
            End If
        Catch ex As Exception

        End Try

        Try


            ' In server mode the column names come from gCFAllFields. Otherwise they come from the
            ' header row of the active sheet, one for each used column.
            Stylize(Me)
            CheckedListColumn.Items.Clear()
            ColConList.Items.Clear()
            CheckedListColumn.Items.Clear()
            If Svr_sCAAT_Active Then
                For Each TmpFields In gCFAllFields
                    CheckedListColumn.Items.Add(TmpFields)
                Next
            ElseIf Not Svr_sCAAT_Active Then
                ' Header cells that are empty are skipped, so a list position does not always
                ' match the sheet's column number.
                Dim EndCol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                For i = 1 To EndCol
                    If Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).value IsNot Nothing Then
                        CheckedListColumn.Items.Add(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).value)
                    End If
                Next
            End If

            ' The value and date controls stay disabled until
            ' CheckedListColumn_SelectedIndexChanged enables the ones that fit the chosen column.
            ' gReFirstFld is emptied so that no condition from an earlier use of the form is left
            ' over.
            ColConList.Enabled = False
            CheckColumnContain.Enabled = False
            ColConListB.Enabled = False
            DateField_Grp.Enabled = False
            GroupCOndition.Enabled = False
            gReFirstFld = ""
        Catch ex As Exception

        End Try
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eLambda_Status = "True" Then
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever a column is picked. It stores SelField, seeds RTB with the bracketed name,
    ''' sets the controls for the column's type, fills the date pickers with the column's minimum
    ''' and maximum, and loads the distinct values into ColConList. Any exception is swallowed, and
    ''' the progress window is closed at the end in every case.
    ''' </summary>
    Private Sub CheckedListColumn_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListColumn.SelectedIndexChanged
        Try
            ' Stops early when the selected item has no text.
            If CheckedListColumn.SelectedItem.ToString = vbNullString Then Exit Sub

            Dim Colname = (CheckedListColumn.SelectedItem)
            SelField = CheckedListColumn.SelectedItem
            SelfieldLen = Len(CheckedListColumn.SelectedItem)
            ' The preview starts as "[Name] " with a trailing space. A date picker's ValueChanged
            ' handler may later replace it with SelField, which has no trailing space.
            RTB.Text = "[" & SelField & "] "
            ColConList.Items.Clear()

            ColConList.Enabled = True
            CheckColumnContain.Enabled = True
            ColConListB.Enabled = True
            ' From here on, SelField holds the bracketed form, for example "[Amount]". Every SQL
            ' fragment and RTB preview that follows relies on the brackets being present.
            SelField = "[" & SelField & "]"
            processThread.Show("Loading Values, Please wait")
            ' The type tests run in order, so a date column is handled as a date even if another
            ' list also names it. Numbers and money share a branch, and everything else is treated
            ' as text.
            If gCFDate.Contains(CheckedListColumn.SelectedItem) Then
                DateField_Grp.Enabled = True
                GroupCOndition.Enabled = False
                RadioDateBig.Enabled = True
                RadioDateSmall.Enabled = True
                RadioDateBetw.Enabled = True
                RadioBlankDate.Enabled = True
                DateTimeBig.Enabled = True
                DateTimeSmall.Enabled = True
                DateDiffStarting.Enabled = True
                DateDiffEnding.Enabled = True
                Label1.Enabled = True
                Label2.Enabled = True

                ColConList.Enabled = False
                CheckColumnContain.Enabled = False
                ColConListB.Enabled = False

                ' Date filtering uses the radio buttons and pickers, so the contains option is
                ' switched off and its controls disabled.
                CheckColumnContain.Checked = False
                If Svr_sCAAT_Active Then
                    res = "select distinct Format([" & Colname & "], 'DD/MM/YYYY') from [" & Svr_gReTblNo & "]  "

                ElseIf Not Svr_sCAAT_Active Then
                    res = "select distinct Format([" & Colname & "], 'DD/MM/YYYY') from [" & tabname & "]  "
                End If

                ' Reads the earliest and latest value of the column to use as starting points for
                ' the pickers. sender is CheckedListColumn, so sender.Text is the selected column
                ' name.
                Try
                    Dim DDB As String = ""
                    Dim DDE As String = ""
                    If Svr_sCAAT_Active Then
                        Dim SCAATstrQuery = "Select min([" & sender.Text & "]) From [" & Svr_gReTblNo & "]"
                        Dim READERMax As IDataReader = Server_Connection.ExecuteReader(SCAATstrQuery, CommandType.Text, Nothing)
                        ' An aggregate query returns one row, so the loop leaves that single value
                        ' in the global resultqry.
                        While READERMax.Read()
                            resultqry = READERMax.Item(0).ToString
                        End While
                        READERMax.Close()
                        DDB = resultqry
                        Dim SCAATstrQuery1 = "Select max([" & sender.Text & "]) From [" & Svr_gReTblNo & "]"
                        Dim READERMax2 As IDataReader = Server_Connection.ExecuteReader(SCAATstrQuery1, CommandType.Text, Nothing)
                        While READERMax2.Read()
                            resultqry = READERMax2.Item(0).ToString
                        End While
                        READERMax2.Close()
                        DDE = resultqry
                    ElseIf Not Svr_sCAAT_Active Then
                        Dim strQuery = "Select min([" & sender.Text & "]) From [" & tabname & "]"
                        Dim Svr_cnDB123 As OleDbConnection
                        ' In demo mode a fixed local Access database is used. Otherwise the source
                        ' is the workbook at path s, opened as Excel 12.0 with HDR=YES so that row
                        ' 1 supplies the column names that the query refers to.
                        If gREeCAATDemo Then
                            Svr_cnDB123 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Svr_cnDB123 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                        End If

                        Svr_cnDB123.Open()
                        Try
                            Dim CmdMax As OleDbCommand = New OleDbCommand(strQuery, Svr_cnDB123)
                            CmdMax.CommandType = CommandType.Text
                            Dim READERMax As OleDbDataReader = CmdMax.ExecuteReader()

                            While READERMax.Read()
                                resultqry = READERMax.Item(0).ToString
                            End While
                            READERMax.Close()
                            DDB = resultqry

                            Dim strQuery1 = "Select max([" & sender.Text & "]) From [" & tabname & "]"
                            Dim CmdMax2 As OleDbCommand = New OleDbCommand(strQuery1, Svr_cnDB123)
                            CmdMax2.CommandType = CommandType.Text
                            Dim READERMax2 As OleDbDataReader = CmdMax2.ExecuteReader()

                            While READERMax2.Read()
                                resultqry = READERMax2.Item(0).ToString
                            End While
                            READERMax2.Close()
                            DDE = resultqry

                        Finally
                            Svr_cnDB123.Close()
                        End Try
                    End If
                    ' The minimum goes to both single-date pickers and to the range start, and the
                    ' maximum goes to the range end. Changing a picker's Text can raise its
                    ' ValueChanged handler, which rewrites RTB.
                    DateTimeBig.Text = DDB
                    DateTimeSmall.Text = DDB
                    DateDiffStarting.Text = DDB
                    DateDiffEnding.Text = DDE
                Catch ex As Exception

                End Try
            ElseIf gCFNum.Contains(CheckedListColumn.SelectedItem) Or gCFMoney.Contains(CheckedListColumn.SelectedItem) Then
                DateField_Grp.Enabled = False
                GroupCOndition.Enabled = True
                RadioDateBig.Enabled = False
                RadioDateSmall.Enabled = False
                RadioDateBetw.Enabled = False
                RadioBlankDate.Enabled = False
                DateTimeBig.Enabled = False
                DateTimeSmall.Enabled = False
                DateDiffStarting.Enabled = False
                DateDiffEnding.Enabled = False
                Label1.Enabled = False
                Label2.Enabled = False

                ColConList.Enabled = True
                CheckColumnContain.Enabled = True
                ColConListB.Enabled = True

                ColEquals.Enabled = True
                ColGreaterThan.Enabled = True
                ColLessthan.Enabled = True
                TxtColEquals.Enabled = True
                TxtColGreaterThan.Enabled = True
                TxtColLessthan.Enabled = True
                CheckColumnContain.Checked = False
                If Svr_sCAAT_Active Then
                    res = " Select distinct [" & Colname & "] from [" & Svr_gReTblNo & "]"
                ElseIf Not Svr_sCAAT_Active Then
                    res = " Select distinct [" & Colname & "] from [" & tabname & "]"
                End If
            Else
                ' Text and any other column type get only the contains list. The comparison
                ' controls are disabled, because their preview text would place a bare value into
                ' SQL.
                DateField_Grp.Enabled = False
                GroupCOndition.Enabled = True
                RadioDateBig.Enabled = False
                RadioDateSmall.Enabled = False
                RadioDateBetw.Enabled = False
                RadioBlankDate.Enabled = False
                DateTimeBig.Enabled = False
                DateTimeSmall.Enabled = False
                DateDiffStarting.Enabled = False
                DateDiffEnding.Enabled = False
                Label1.Enabled = False
                Label2.Enabled = False

                ColConList.Enabled = True
                CheckColumnContain.Enabled = True
                ColConListB.Enabled = True
                ColEquals.Enabled = False
                ColGreaterThan.Enabled = False
                ColLessthan.Enabled = False
                TxtColEquals.Enabled = False
                TxtColGreaterThan.Enabled = False
                TxtColLessthan.Enabled = False
                CheckColumnContain.Checked = False
                If Svr_sCAAT_Active Then
                    res = " Select distinct [" & Colname & "] from[" & Svr_gReTblNo & "]"
                ElseIf Not Svr_sCAAT_Active Then
                    res = " Select distinct [" & Colname & "] from[" & tabname & "]"
                End If
            End If


            ' Runs the distinct-values query in res and loads each value into ColConList. In the
            ' workbook path, a failure closes the progress window and the connection, and the list
            ' keeps whatever rows were read before the failure.
            Try
                If Svr_sCAAT_Active Then
                    Dim READER As IDataReader = Server_Connection.ExecuteReader(res, CommandType.Text, Nothing)
                    While READER.Read()
                        ColConList.Items.Add(READER.Item(0))
                    End While
                    READER.Close()
                ElseIf Not Svr_sCAAT_Active Then
                    Dim cn1 As New OleDbConnection
                    Dim cmd1 As New OleDbCommand
                    cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    cn1.Open()
                    Try
                        cmd1 = New OleDbCommand(res, cn1)
                        Dim R1 As OleDbDataReader = cmd1.ExecuteReader()

                        While R1.Read
                            ColConList.Items.Add(R1.Item(0))
                        End While

                        R1.Close()
                        cmd1.Cancel()

                        cn1.Close()
                    Catch ex As Exception
                        processThread.Close()
                        cn1.Close()
                    End Try

                End If


            Catch ex As Exception
                processThread.Close()
            End Try
        Catch ex As Exception

        End Try
        ' Closes the progress window and restores Excel's default cursor, which also covers the
        ' case where an early exception was swallowed.
        processThread.Close()
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
    End Sub

    ''' <summary>
    ''' Checks the user's choices, builds the final SELECT for the column type, runs it, and
    ''' presents the rows. In server mode they go to FrmNavigate (a grid or a direct export); in
    ''' workbook mode they go to a new sheet, optionally followed by the 3D pivot report. The form
    ''' then closes.
    ''' </summary>
    Private Sub LoadQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadQuery.Click
        ' When eLambda_Status is "True", eLambda_DynamicQuery_Function handles the query by
        ' running it across the configured workbooks and sheets.
        If eLambda_Status = "True" Then
            eLambda_DynamicQuery_Function()
            Exit Sub
        End If
        EmptyGlobalVariables()
        ErrorProvider1.Clear()
        If String.IsNullOrWhiteSpace(RTB.Text) Then
            MessageBox.Show("Please select the condition", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else

            ' In contains mode a value must be selected, and RTB must hold more than the bare
            ' "[Column]" name. A bare name means ColConListB was never clicked to build the list.
            If CheckColumnContain.Checked Then
                If ColConList.SelectedIndex = -1 Then
                    ErrorProvider1.SetError(ColConListB, "Please click here to select a value")
                    Exit Sub
                Else
                    If RTB.Text = "[" & CheckedListColumn.SelectedItem.ToString & "]" Then
                        ErrorProvider1.SetError(ColConListB, "Please click here to select a value")
                        Exit Sub
                    End If
                End If
            End If
            ' The preview text becomes the WHERE clause as it stands. For example, "[City]
            ' Contains ('A','B')" becomes "[City] in ('A','B')", and "[Amount] >= 100" is used
            ' unchanged. Any text typed directly into RTB therefore goes straight into the SQL.
            gReFirstFld = RTB.Text
            gReFirstFld = gReFirstFld.Replace("Contains", "in")
            ' SelField is still Nothing only when no column has been selected since the form
            ' opened.
            If SelField Is Nothing Then
                MessageBox.Show("Select Fields to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                If gCFNum.Contains(CheckedListColumn.SelectedItem.ToString) Or gCFStr.Contains(CheckedListColumn.SelectedItem.ToString) Or gCFMoney.Contains(CheckedListColumn.SelectedItem.ToString) Then
                    If gReFirstFld Is Nothing Then
                        MessageBox.Show("Select the Column contains option and then click on the select button to proceed!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    ' A date column needs one of the four date radios. Its SQL is built from the
                    ' picker values, so RTB only needs to be non-empty.
                    If RadioDateBig.Checked = False And RadioDateSmall.Checked = False And RadioDateBetw.Checked = False And RadioBlankDate.Checked = False Then
                        MessageBox.Show("Select Date Field to perform this function!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
            Try
                ' Server SQL. The type checks are separate Ifs, so a column listed in more than
                ' one type list ends up with the SQL of the last matching check.
                If Svr_sCAAT_Active Then
                    If gCFNum.Contains(CheckedListColumn.SelectedItem.ToString) Or gCFMoney.Contains(CheckedListColumn.SelectedItem.ToString) Then
                        If gReFirstFld = vbNullString Then
                            res = "SELECT * from [" & Svr_gReTblNo & "] where " & SelField & " is Null "
                        Else
                            res = "Select * from [" & Svr_gReTblNo & "] where " & gReFirstFld & ""
                        End If
                    End If
                    If gCFStr.Contains(CheckedListColumn.SelectedItem.ToString) Then
                        res = " SELECT * from [" & Svr_gReTblNo & "] where " & gReFirstFld & ""
                    End If

                    If gCFDate.Contains(CheckedListColumn.SelectedItem.ToString) Then
                        If RadioDateBig.Checked Then
                            Dim datet As Date = DateTimeBig.Value
                            ' Server dates are compared as quoted eight-digit text (year, month,
                            ' day). The invariant culture keeps the digits the same whatever the
                            ' machine's locale. The comparison is strict here, while the range
                            ' branch includes both ends.
                            res = " select * from [" & Svr_gReTblNo & "] where " & SelField & " > '" & datet.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' "
                        ElseIf RadioDateSmall.Checked Then
                            Dim datet As Date = DateTimeSmall.Value
                            res = " select * from [" & Svr_gReTblNo & "] where " & SelField & " < '" & datet.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "'"
                        ElseIf RadioDateBetw.Checked Then
                            Dim datet1 As Date = DateDiffStarting.Value
                            Dim datet2 As Date = DateDiffEnding.Value
                            res = " select * from [" & Svr_gReTblNo & "] where " & SelField & " >= '" & datet1.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' and " & SelField & " <= '" & datet2.ToString("yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture) & "' "
                        ElseIf RadioBlankDate.Checked Then
                            res = " select * from [" & Svr_gReTblNo & "] where " & SelField & " is Null "
                        End If
                    End If

                    
                    GFName = "QueryByFormula"
                    cDs = New DataSet
                    ' Loads all matching rows into the shared dataset cDs, which FrmNavigate
                    ' shows.
                    cDs = Svr_FillDataset(res, CommandType.Text, Nothing)
                    Dim FrmNav As New FrmNavigate
                    STartProgressBar()
                    With FrmNav
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            EndProgressBar()

                            ' The audit entry records the row count before the rows are shown or
                            ' exported.
                            Server_Connection.AddToAuditLog_sCAAT(cDs.Tables(0).Rows.Count)


                            ExtensionMethods.ExtensionMethods.DoubleBuffered(FrmNav.DataGridView1, True)

                            ' In sampling mode the rows are bound to the grid and exported at
                            ' once, without opening the dialog.
                            If Sampling_Status Then
                                FrmNav.DataGridView1.DataSource = cDs.Tables(0).DefaultView
                                FrmNav.ExportToExcel()
                            Else
                                .ShowDialog()
                            End If
                        End If
                    End With
                    FrmNav.Dispose()
                    FrmNav = Nothing
                ElseIf Not Svr_sCAAT_Active Then
                    ' Workbook SQL uses Jet syntax: IsNull() for blanks and #MM/dd/yyyy# date
                    ' literals. The literals are formatted in the invariant culture so that the
                    ' month/day order does not follow the machine's locale.
                    If gCFNum.Contains(CheckedListColumn.SelectedItem.ToString) Or gCFMoney.Contains(CheckedListColumn.SelectedItem.ToString) Then
                        If gReFirstFld = vbNullString Then
                            res = "SELECT * from [" & tabname & "] where IsNull(" & SelField & ") "
                        Else
                            res = "Select * from [" & tabname & "] where " & gReFirstFld & ""
                        End If
                    End If

                    If gCFStr.Contains(CheckedListColumn.SelectedItem.ToString) Then
                        res = " SELECT * from [" & tabname & "] where " & gReFirstFld & ""

                    End If
                    If gCFDate.Contains(CheckedListColumn.SelectedItem.ToString) Then
                        If RadioDateBig.Checked Then
                            res = " select * from [" & tabname & "] where " & SelField & " > #" & DateTimeBig.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                        ElseIf RadioDateSmall.Checked Then
                            res = " select * from [" & tabname & "] where " & SelField & " < #" & DateTimeSmall.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                        ElseIf RadioDateBetw.Checked Then
                            res = " select * from [" & tabname & "] where " & SelField & " >= #" & DateDiffStarting.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and " & SelField & " <= #" & DateDiffEnding.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# "
                        ElseIf RadioBlankDate.Checked Then
                            res = " select * from [" & tabname & "] where IsNull(" & SelField & ") "
                        End If
                    End If

                    
                    GFName = "QueryByFormula"
                    Globals.ThisAddIn.Application.ScreenUpdating = False

                    ' An empty recordset has BOF and EOF both true, and that case is reported
                    ' instead of writing an empty sheet.
                    Dim rs = GetContentFromDB123Jet(s, res)
                    Dim NoRecords As Boolean = rs.BOF And rs.EOF
                    If NoRecords Then
                        MessageBox.Show("No Records meet the Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ' Adding a worksheet makes it the active sheet, so the rename below
                        ' applies to the new sheet. If the rename fails, the error is swallowed
                        ' and the sheet keeps Excel's default name.
                        Dim NewWorksheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                        Dim SheetName As String = "QueryByExample"

                        Try
                            Dim ShtName = ListOfSheetNames(SheetName)
                            Globals.ThisAddIn.Application.ActiveSheet.Name = ShtName
                        Catch
                        End Try

                        NewSheet(rs)
                    End If

                    ' The pivot report runs only when rows were written. EmpCol first removes
                    ' empty columns from the result sheet, then PivotTableMacro builds the report
                    ' and deletes that result sheet.
                    If Chk_3DReports.Checked = True AndAlso Not NoRecords Then
                        EmpCol()
                        PivotTableMacro()
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    End If

                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    EnableDisableMenuAfterExcelView()
                    Me.Dispose()
                    Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                End If
            Catch ex As Exception

                ' Any failure restores screen updating and the cursor, shows the generic error
                ' message and closes the form.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Me.Dispose()
                MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Me.Close()
            End Try
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns the type label ("text", "Number", "Date" or "Currency") of column SelCol in sheet
    ''' tabname of workbook s. It reads the provider's schema tables to do this and returns Nothing
    ''' when the column is absent or its type code is in no group.
    ''' </summary>
    Private Function CompPriFlds(ByVal SelCol As String) As String
        Dim PriCol As String = Nothing
        Dim PriDatType As String = Nothing
        Dim cnDB123 As OleDbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        cnDB123.Open()
        '***--Prime Fields
        Dim SchemaTable As DataTable
        ' The table list is read without restrictions, while the column list is limited to tabname
        ' through the third restriction, which is the table name.
        SchemaTable = cnDB123.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
        Dim SchemaTableColumns As DataTable
        SchemaTableColumns = cnDB123.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})

        For j As Integer = 0 To (SchemaTableColumns.Rows.Count - 1)


            ' Keeps only columns whose table is listed with TABLE_TYPE 'TABLE'. Apostrophes in the
            ' name are doubled so that the DataTable.Select filter string stays valid.
            If SchemaTable.Select("TABLE_NAME = '" & SchemaTableColumns.Rows(j)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then
                Dim FBDatType As Object
                FBDatType = SchemaTableColumns.Rows(j).Item("DATA_TYPE")

                ' Groups the provider's numeric DATA_TYPE codes into four labels, and columns
                ' whose code matches no Case are left out. Select Case takes the first Case that
                ' matches, so a code listed in two groups always gets the earlier label.
                Select Case FBDatType
                    Case 130, 201, 129, 202
                        PriColName.Add(SchemaTableColumns.Rows(j).Item("COLUMN_NAME").ToString)
                        PriColType.Add("text")
                    Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                        PriColName.Add(SchemaTableColumns.Rows(j).Item("COLUMN_NAME").ToString)
                        PriColType.Add("Number")
                    Case 7, 133, 135, 131
                        PriColName.Add(SchemaTableColumns.Rows(j).Item("COLUMN_NAME").ToString)
                        PriColType.Add("Date")
                    Case 6
                        PriColName.Add(SchemaTableColumns.Rows(j).Item("COLUMN_NAME").ToString)
                        PriColType.Add("Currency")
                End Select
            End If
        Next

        ' The first matching name wins. Because earlier calls' entries stay in the lists, a
        ' repeated call finds the same first entry and returns the same label.
        For j = 0 To PriColName.Count - 1

            If PriColName(j) = SelCol Then
                PriCol = PriColName(j)
                PriDatType = PriColType(j)
                Exit For
            End If
        Next

        cnDB123.Close()

        Return PriDatType
    End Function
    ''' <summary>
    ''' The first Case label is the whole literal Number" 'Int, because the doubled quote is an
    ''' escaped quote inside the string. "Number" therefore falls through to Case Else, which
    ''' returns it unchanged, as it does every other input.
    ''' </summary>
    Private Function TyrpReturn(ByVal ttypeName As String) As Object
        Select Case ttypeName

            Case "Number"" 'Int"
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
    ''' <summary>
    ''' Rebuilds the readable preview only. LoadQuery_Click takes date values from the pickers, not
    ''' from this text, but it needs RTB to be non-empty.
    ''' </summary>
    Private Sub DateTimeBig_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimeBig.ValueChanged
        RTB.Text = ""
        RTB.Text = SelField
        If RadioDateBig.Checked Then
            RTB.Text = RTB.Text + " Greater than" + DateTimeBig.Value
        Else
            RTB.Text = ""
            RTB.Text = SelField
        End If
    End Sub

    ''' <summary>
    ''' Preview for "before" while RadioDateSmall is selected; otherwise the preview is reset to the
    ''' bare column.
    ''' </summary>
    Private Sub DateTimeSmall_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimeSmall.ValueChanged
        RTB.Text = ""
        RTB.Text = SelField
        If RadioDateSmall.Checked Then
            RTB.Text = RTB.Text + " Lesser Than than" + DateTimeSmall.Value
        Else
            RTB.Text = ""
            RTB.Text = SelField
        End If
    End Sub

    ''' <summary>
    ''' Both range pickers rebuild the same "Between(start,end)" preview. This one fires when the
    ''' start changes.
    ''' </summary>
    Private Sub DateDiffStarting_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateDiffStarting.ValueChanged
        RTB.Text = ""
        RTB.Text = SelField
        If RadioDateBetw.Checked Then
            RTB.Text = RTB.Text + " Between(" + DateDiffStarting.Value + "," + DateDiffEnding.Value + ")"
        Else
            RTB.Text = ""
            RTB.Text = SelField
        End If
    End Sub

    ''' <summary>
    ''' Same preview as the start picker, raised when the end of the range changes.
    ''' </summary>
    Private Sub DateDiffEnding_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateDiffEnding.ValueChanged
        RTB.Text = ""
        RTB.Text = SelField
        If RadioDateBetw.Checked Then
            RTB.Text = RTB.Text + " Between(" + DateDiffStarting.Value + "," + DateDiffEnding.Value + ")"
        Else
            RTB.Text = ""
            RTB.Text = SelField
        End If
    End Sub

    ''' <summary>
    ''' Clears only the preview. gReFirstFld, charField and the control states are left as they are.
    ''' </summary>
    Private Sub Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Clear.Click
        Dim MsgRes = MsgBox("Do You Want to Delete the Query?", MsgBoxStyle.OkCancel)
        If MsgRes = vbOK Then
            RTB.Text = ""
        ElseIf MsgRes = vbCancel Then

        End If
    End Sub

    Private Sub Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Cursor = Cursors.Default
        Me.Close()
    End Sub

    ''' <summary>
    ''' The radio Click handlers build the same previews as the picker handlers, so the preview is
    ''' right whether the user picks the date first or the radio first.
    ''' </summary>
    Private Sub RadioDateSmall_Click(sender As Object, e As EventArgs) Handles RadioDateSmall.Click
        RTB.Text = ""
        RTB.Text = SelField
        If RadioDateSmall.Checked Then
            RTB.Text = RTB.Text + " Lesser Than than" + DateTimeSmall.Value
        Else
            RTB.Text = ""
            RTB.Text = SelField
        End If
    End Sub

    Private Sub RadioDateBetw_Click(sender As Object, e As EventArgs) Handles RadioDateBetw.Click
        RTB.Text = ""
        RTB.Text = SelField
        If RadioDateBetw.Checked Then
            RTB.Text = RTB.Text + " Between(" + DateDiffStarting.Value + "," + DateDiffEnding.Value + ")"
        Else
            RTB.Text = ""
            RTB.Text = SelField
        End If
    End Sub

    Private Sub RadioBlankDate_Click(sender As Object, e As EventArgs) Handles RadioBlankDate.Click
        RTB.Text = ""
        RTB.Text = SelField
        If RadioBlankDate.Checked Then
            RTB.Text = RTB.Text + " Is Blank"
        Else
            RTB.Text = ""
            RTB.Text = SelField
        End If
    End Sub

    Private Sub RadioDateBig_Click(sender As Object, e As EventArgs) Handles RadioDateBig.Click
        RTB.Text = ""
        RTB.Text = SelField
        If RadioDateBig.Checked Then
            RTB.Text = RTB.Text + " Greater than" + DateTimeBig.Value
        Else
            RTB.Text = ""
            RTB.Text = SelField
        End If
    End Sub

    ''' <summary>
    ''' Chooses the help file and topic from the server, sampling and edition flags. Server mode
    ''' always uses sCAAT_gReHelpFile; otherwise BI, Pro or the default file is picked.
    ''' </summary>
    Private Sub Help_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        If Svr_sCAAT_Active Then
            If Sampling_Status Then
                Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "QuerySampling.html")
            Else
                Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "DynamicQuery.html")
            End If
        ElseIf Not Svr_sCAAT_Active Then
            If Sampling_Status Then
                If eCAAT_BI_SelectState Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Query_Sampling.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "QuerySampling.html")
                End If
            Else
                If eCAAT_BI_SelectState Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "QueryByExample.html")
                ElseIf eCAAT_Pro_SelectState Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "DynamicQuery.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "DynamicQuery.html")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a "[Col] Contains (...)" preview from the selected values. Number and money values
    ''' are unquoted, and text values are quoted with embedded apostrophes doubled. A blank value
    ''' adds no entry but appends "Or [Col] Is Null". Example: for a text column with "A", "O'Neil"
    ''' and a blank selected, the result is "[City] Contains ('A','O''Neil') Or [City] Is Null".
    ''' </summary>
    Private Sub ColConListB_Click(sender As Object, e As EventArgs) Handles ColConListB.Click
        ErrorProvider1.Clear()
        RTB.Text = ""
        RTB.Text = "[" & CheckedListColumn.SelectedItem & "]"
        RTB.Text = RTB.Text + " Contains ("
        ' With nothing selected, RTB is left ending in " Contains (" and the list shows an error.
        If ColConList.SelectedIndex = -1 Then
            ErrorProvider1.SetError(ColConList, "Please select")
            Exit Sub
        End If

        Dim HasBlank As Boolean = False
        For i = 0 To ColConList.SelectedItems.Count - 1
            If Len(ColConList.SelectedItems.Item(i).ToString) = 0 Then
                HasBlank = True
                ' gReFirstFld and charField also grow with each value here, but LoadQuery_Click
                ' replaces gReFirstFld with the RTB text before building SQL.
                gReFirstFld = gReFirstFld & (ColConList.SelectedItems.Item(i)) & ","
                charField = charField & (SelField) & " IS NULL" & " or "
            Else
                If gCFNum.Contains(CheckedListColumn.SelectedItem.ToString) Or gCFMoney.Contains(CheckedListColumn.SelectedItem.ToString) Then
                    RTB.Text = RTB.Text & (ColConList.SelectedItems.Item(i)) & ","
                    gReFirstFld = gReFirstFld & (ColConList.SelectedItems.Item(i)) & ","
                    charField = charField & (SelField) & " LIKE " & "'%" & ColConList.SelectedItems.Item(i) & "%'" & " or "

                ElseIf gCFStr.Contains(CheckedListColumn.SelectedItem.ToString) Then
                    RTB.Text = RTB.Text + "'" & ColConList.SelectedItems.Item(i).ToString.Replace("'", "''") & "'" + ","
                    gReFirstFld = gReFirstFld & (ColConList.SelectedItems.Item(i)) & ","
                    charField = charField & (SelField) & " LIKE " & "'%" & ColConList.SelectedItems.Item(i) & "%'" & " or "
                End If
            End If
        Next
        ' Replaces the final comma with ")". At least one value is selected at this point, so the
        ' string is never shorter than one character.
        gReFirstFld = gReFirstFld.Substring(0, gReFirstFld.Length - 1) & ")"
        ' A preview that still ends in "(" means only blank values were chosen, so the whole
        ' condition becomes "[Col] Is Null".
        If RTB.Text.EndsWith("(") Then
            RTB.Text = "[" & CheckedListColumn.SelectedItem & "] Is Null"
        Else
            RTB.Text = RTB.Text.Substring(0, RTB.Text.Length - 1) & ")"
            If HasBlank Then RTB.Text = RTB.Text & " Or [" & CheckedListColumn.SelectedItem & "] Is Null"
        End If
        ' Drops the last three characters, which removes the "or " of the trailing separator, and
        ' closes the text with ")".
        charField = charField.Substring(0, charField.Length - 3) & ")"
    End Sub

    ''' <summary>
    ''' Handles both typing in TxtColEquals and clicking ColEquals, so the preview follows each
    ''' keystroke. Example: with "100" typed, the preview becomes "[Amount] = 100". Clearing a
    ''' non-empty sibling text box also runs that sibling's handler, because the handlers listen to
    ''' TextChanged.
    ''' </summary>
    Private Sub ColEquals_CheckedChanged(sender As Object, e As EventArgs) Handles TxtColEquals.TextChanged, ColEquals.Click
        Label5.Visible = False
        ColLessthan.Checked = False
        ColBlanks.Checked = False
        ColGreaterThan.Checked = False
        CheckColumnContain.Checked = False
        TxtColGreaterThan.Text = ""
        TxtColLessthan.Text = ""


        RTB.Text = ""
        RTB.Text = SelField
        If ColEquals.Checked = True Then
            RTB.Text = RTB.Text + " = " + TxtColEquals.Text
        Else
            RTB.Text = ""
            RTB.Text = SelField
        End If
    End Sub

    ''' <summary>
    ''' Despite the name, the preview uses &lt;=, so the value itself matches. For example, "50"
    ''' gives "[Amount] &lt;= 50".
    ''' </summary>
    Private Sub ColLessthan_CheckedChanged(sender As Object, e As EventArgs) Handles TxtColLessthan.TextChanged, ColLessthan.Click
        Label5.Visible = False
        ColEquals.Checked = False
        ColBlanks.Checked = False
        ColGreaterThan.Checked = False
        CheckColumnContain.Checked = False
        TxtColEquals.Text = ""
        TxtColGreaterThan.Text = ""

        RTB.Text = ""
        RTB.Text = SelField
        If ColLessthan.Checked = True Then
            RTB.Text = RTB.Text + " <= " + TxtColLessthan.Text
        Else
            RTB.Text = ""
            RTB.Text = SelField
        End If
    End Sub

    ''' <summary>
    ''' Like the less-than handler, this is inclusive: "10" gives "[Amount] &gt;= 10".
    ''' </summary>
    Private Sub ColGreaterThan_CheckedChanged(sender As Object, e As EventArgs) Handles TxtColGreaterThan.TextChanged, ColGreaterThan.Click

        Label5.Visible = False

        ColEquals.Checked = False
        ColBlanks.Checked = False
        ColLessthan.Checked = False
        CheckColumnContain.Checked = False
        TxtColEquals.Text = ""
        TxtColLessthan.Text = ""

        RTB.Text = ""
        RTB.Text = SelField
        If ColGreaterThan.Checked = True Then
            RTB.Text = RTB.Text + " >= " + TxtColGreaterThan.Text
        Else
            RTB.Text = ""
            RTB.Text = SelField
        End If
    End Sub

    ''' <summary>
    ''' Blank test for number and text columns. In the workbook path the SQL receives the RTB text
    ''' "[Col] Is Null" unchanged.
    ''' </summary>
    Private Sub ColBlanks_CheckedChanged(sender As Object, e As EventArgs) Handles ColBlanks.Click

        Label5.Visible = False

        ColEquals.Checked = False
        ColGreaterThan.Checked = False
        ColLessthan.Checked = False
        CheckColumnContain.Checked = False

        RTB.Text = ""
        RTB.Text = SelField
        If ColBlanks.Checked = True Then
            RTB.Text = RTB.Text + " Is Null"
        Else
            RTB.Text = ""
            RTB.Text = SelField
        End If
    End Sub

    ''' <summary>
    ''' Switches to contains mode. The comparison options and their text boxes are cleared, and RTB
    ''' is reset to the bare column name until ColConListB builds the value list.
    ''' </summary>
    Private Sub CheckColumnContain_Click(sender As Object, e As EventArgs) Handles CheckColumnContain.Click
        If CheckColumnContain.Checked Then
            Label5.Visible = True
        Else
            Label5.Visible = False
        End If
        ColLessthan.Checked = False
        ColBlanks.Checked = False
        ColGreaterThan.Checked = False
        ColEquals.Checked = False
        TxtColGreaterThan.Text = ""
        TxtColLessthan.Text = ""
        TxtColEquals.Text = ""
        RTB.Text = ""
        RTB.Text = SelField
        If CheckColumnContain.Checked Then
            ColConList.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Makes the AND and OR boxes mutually exclusive. Switching also empties gReFirstFld and the
    ''' preview, so any condition already built has to be rebuilt.
    ''' </summary>
    Private Sub CBKAnd_Click(sender As Object, e As EventArgs) Handles CBKAnd.Click
        Try
            If CBKAnd.Checked Then
                CBKAnd.Checked = True
                CBKOr.Checked = False
                ChkVal = " AND "
                gReFirstFld = ""
                RTB.Text = ""
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CBKOr_Click(sender As Object, e As EventArgs) Handles CBKOr.Click
        Try
            If CBKOr.Checked Then
                CBKOr.Checked = True
                CBKAnd.Checked = False
                ChkVal = " OR "
                gReFirstFld = ""
                RTB.Text = ""
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Keeps CheckColumnContain in step with whether any value is selected. Setting Checked in code
    ''' does not raise the Click event, so CheckColumnContain_Click does not run from here.
    ''' </summary>
    Private Sub ColConList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ColConList.SelectedIndexChanged
        Try
            If ColConList.SelectedIndex = -1 Then
                CheckColumnContain.Checked = False
            Else
                CheckColumnContain.Checked = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the tip dialog modally; the Using block disposes it when the dialog closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using qtip As New Frm_TipOftheDay
            qtip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' The 3D report groups by a date field, so it cannot be turned on when the data has no date
    ''' columns. Otherwise the report options dialog opens modally.
    ''' </summary>
    Private Sub Chk_3DReports_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_3DReports.CheckedChanged

        If Chk_3DReports.Checked = True Then
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Chk_3DReports.Checked = False
                Exit Sub
            Else
                Dim Frm3D As New Frm_3DMonthlyReports
                Frm3D.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes every column in the active sheet's used range that CountA reports as empty. The loop
    ''' runs from right to left so that a deletion never shifts a column that has not been checked
    ''' yet. Errors are swallowed.
    ''' </summary>
    Private Sub EmpCol()
        Try

            Dim columnCount As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim i As Long

            For i = columnCount To 1 Step -1


                ' If we encounter an empty column, let's delete it
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 0 Then
                    ' An empty cell's Value is Nothing, not DBNull.Value, so every column that
                    ' passes the CountA test is deleted.
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value IsNot System.DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()
                    End If
                End If

            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Turns the active query-result sheet into a static report. It adds a pivot sheet after the
    ''' result sheet, pivots with the text field as rows, the summed number field as values and the
    ''' date field as columns, and groups the dates by MonthlyReportResultOption. It then copies the
    ''' pivot through CreateNewSheet, formats the copy through Alignment, and deletes the source
    ''' sheet, and the pivot sheet too unless it is to be kept.
    ''' </summary>
    Private Sub PivotTableMacro()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        ASheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Globals.ThisAddIn.Application.Sheets(ASheetName).Select
        Try
            Dim DefaultStartDate As Date

            Dim StartDate As Date
            Dim EndDate As Date
            Dim sP As String = Nothing
            Dim RID As String = Nothing
            Dim CID As String = Nothing
            Dim AddRange As Microsoft.Office.Interop.Excel.Range
            Dim TRID As String = Nothing
            Dim CRID As String = Nothing
            Dim DRID As String = Nothing
            Dim SNo As String = "SNo"
            Dim TCName As String = Nothing
            Dim CCName As String = Nothing
            Dim SSName As String = Nothing
            Dim TV As String = Nothing
            Dim lngRow As Long
            Dim LineC As String = Nothing
            Dim Np As String = Nothing
            Dim Frm As String = Nothing
            Dim sYear As Integer = Nothing
            Dim BCounter As Integer = Nothing
            Dim ACounter As Integer = Nothing
            Dim BSSName As String = Nothing
            Dim ASSName As String = Nothing

            Dim EndCellAddress As String = Nothing

            Try
                If ASheetName.Length > 28 Then
                    Dim ShortName = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_DynQuery"
                    LineC = "3D_DynQuery_PT"
                Else
                    PSheetName = "PT_3D_DynQuery"
                    LineC = "3D_DynQuery_PT"
                End If
            Catch ej As Exception

            End Try
            ' Alerts stay off around the sheet creation, so no Excel prompt interrupts the macro.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(ASheetName))
            ' When the name is already taken, the current second is appended, for example
            ' "PT_3D_DynQuery_42". A second collision throws to the outer catch.
            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                PSheetName = PSheetName & "_" & Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try

            Globals.ThisAddIn.Application.Application.DisplayAlerts = True

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate
            ' The source range is captured while the data sheet is active, before switching to the
            ' pivot sheet.
            Dim DSrange As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate

            ' The pivot is placed at A1 of the pivot sheet and named LineC, the name the field
            ' setup below looks it up by.
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=Microsoft.Office.Interop.Excel.XlPivotTableSourceType.xlDatabase, SourceData:=DSrange).CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=LineC)

            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(LineC).PivotFields(MonthlyReportCharFld)
                .Orientation = Microsoft.Office.Interop.Excel.XlPivotFieldOrientation.xlRowField
                .Position = 1
            End With

            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(LineC).PivotFields(MonthlyReportNumFld)

                .Orientation = Microsoft.Office.Interop.Excel.XlPivotFieldOrientation.xlDataField
                .Function = Microsoft.Office.Interop.Excel.XlConsolidationFunction.xlSum
            End With

            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(LineC).PivotFields(MonthlyReportDateFld)

                .Orientation = Microsoft.Office.Interop.Excel.XlPivotFieldOrientation.xlColumnField
                .Position = 1
            End With

            ' Selection.Group below acts on whichever cell is selected here.
            Globals.ThisAddIn.Application.Range("B2").Select()

            ' Excel's Periods array runs seconds, minutes, hours, days, months, quarters, years.
            ' "Weekly" groups days seven at a time, and "Sum of Days" uses MonthlyReportSumOfDays
            ' as the step. Any other option leaves the dates ungrouped.
            If MonthlyReportResultOption = "Day of Year" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, True, False, False, False})
            ElseIf MonthlyReportResultOption = "Weekly" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, By:=7, Periods:=New Boolean() {False, False, False, True, False, False, False})
            ElseIf MonthlyReportResultOption = "Months" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, True, False, False})
            ElseIf MonthlyReportResultOption = "Quarter" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, False, True, False})
            ElseIf MonthlyReportResultOption = "Year" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, False, False, True})
            ElseIf MonthlyReportResultOption = "Sum of Days" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, By:=MonthlyReportSumOfDays, Periods:=New Boolean() {False, False, False, True, False, False, False})
            End If
            ' CreateNewSheet copies the pivot sheet, which must still be active at this point.
            CreateNewSheet()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' A MonthlyReportPivotResult of "True" keeps the live pivot sheet next to the static
            ' copy.
            If MonthlyReportPivotResult = "True" Then

            Else
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete
            End If
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select
            Alignment()
            ' The query-result sheet is deleted, so only the report sheets remain.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Delete
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select
            EndProgressBar()
        Catch ex As Exception
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Copies the active pivot sheet's used range onto a new sheet placed after PSheetName, pasting
    ''' formats and then values so that the copy no longer depends on the pivot. It deletes row 1,
    ''' which is the top row of the pasted block, and highlights the first cell of the last used row
    ''' before saving.
    ''' </summary>
    Private Sub CreateNewSheet()
        Dim x As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        Dim len As Integer
        Dim Ccol As String = Nothing
        Dim Crow As String = Nothing
        Globals.ThisAddIn.Application.ActiveSheet.Range(x).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(Position:=Microsoft.Office.Interop.Excel.Constants.xlBoth)
        Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(PSheetName))
        Try
            ResultShtName = "3D_DynamicQuery"
            ' A name collision falls back to a name ending in the current second, as with the
            ' pivot sheet.
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            ResultShtName = "3D_DynamicQuery_" & Now.Second
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try

        ' The new sheet is active at this point, so the paste goes into its current selection. The
        ' second paste keeps only values.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteAllUsingSourceTheme, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues, Operation:=Microsoft.Office.Interop.Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.CutCopyMode = False
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlUp)
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Ccol = Nothing
        ' The used-range row count is taken as the last row's number. It is stored as text and
        ' used as a row index through late binding.
        Ccol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        Dim EndCellAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        EndCellAddress = Split(EndCellAddress, ":")(1)
        EndCellAddress = EndCellAddress.Replace("$", "")
        EndCellAddress = REMOVEALPHA(EndCellAddress)

        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Cells(Ccol, 1).Select()
        Globals.ThisAddIn.Application.Selection.Font.Bold = True

        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
            .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33

        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

    End Sub

    ''' <summary>
    ''' Formats the result sheet. It puts the text field's name in A1, applies the Comma style and a
    ''' bold, centred, filled header row with "mmm-yy" headings, then removes the "Grand Total"
    ''' column and the last row unless the matching total flag is "True".
    ''' </summary>
    Private Sub Alignment()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = MonthlyReportCharFld

        Dim EndCellAddress As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        EndCellAddress = Split(EndCellAddress, ":")(1)
        EndCellAddress = EndCellAddress.Replace("$", "")
        ' The converted end address is then used as a column reference, both in "A:" &
        ' EndCellAddress and in the header range.
        EndCellAddress = REMOVEALPHA(EndCellAddress)
        Globals.ThisAddIn.Application.Columns("A:" & EndCellAddress & "").Select()
        Globals.ThisAddIn.Application.Selection.Style = "Comma"

        Globals.ThisAddIn.Application.Range("A1").Select()

        Globals.ThisAddIn.Application.Range("A1:" & EndCellAddress & "1").Select()
        Globals.ThisAddIn.Application.Selection.Font.Bold = True

        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Microsoft.Office.Interop.Excel.Constants.xlCenter
            .VerticalAlignment = Microsoft.Office.Interop.Excel.Constants.xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Microsoft.Office.Interop.Excel.Constants.xlContext
            .MergeCells = False
        End With

        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Microsoft.Office.Interop.Excel.Constants.xlSolid
            .PatternColorIndex = Microsoft.Office.Interop.Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.NumberFormat = "mmm-yy"

        Globals.ThisAddIn.Application.Range("A1").Select()

        If MonthlyReportColumnTotal = "True" Then
        Else

            Dim StartAddress As String = Nothing
            Dim findCell As Microsoft.Office.Interop.Excel.Range
            ' Searches every cell after A1, row by row, for the first cell whose formula contains
            ' "Grand Total". Case is ignored because of xlPart with MatchCase False.
            findCell = Globals.ThisAddIn.Application.Cells.Find(What:="Grand Total",
                     After:=Globals.ThisAddIn.Application.ActiveCell,
                     LookIn:=Microsoft.Office.Interop.Excel.XlFindLookIn.xlFormulas,
                     LookAt:=Microsoft.Office.Interop.Excel.XlLookAt.xlPart,
                     SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows,
                     SearchDirection:=Microsoft.Office.Interop.Excel.XlSearchDirection.xlNext,
                     MatchCase:=False,
                     SearchFormat:=False)
            ' With no match, Find returns Nothing and no column is deleted.
            If findCell IsNot Nothing Then
                findCell.Select()

                StartAddress = Globals.ThisAddIn.Application.Selection.Address
                StartAddress = REMOVEALPHA(StartAddress)
                ' The found cell's address goes through the same conversion as EndCellAddress, and
                ' its result names the column to delete.
                Globals.ThisAddIn.Application.Columns(StartAddress & ":" & StartAddress & "").Select()
                Globals.ThisAddIn.Application.Selection.Delete(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlToLeft)
            End If
            Globals.ThisAddIn.Application.Range("A1").Select()
        End If

        Dim Ccol As String
        Ccol = Nothing
        ' The last row counted in the used range is treated as the totals row and deleted unless
        ' MonthlyReportRowTotal is "True".
        Ccol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        If MonthlyReportRowTotal = "True" Then

        Else
            Globals.ThisAddIn.Application.Rows(Ccol & ":" & Ccol & "").Select()
            Globals.ThisAddIn.Application.Selection.Delete(Shift:=Microsoft.Office.Interop.Excel.XlDirection.xlUp)
        End If
        Globals.ThisAddIn.Application.Range("A1").Select()

    End Sub

    ''' <summary>
    ''' Runs the same validation and workbook-path SQL as LoadQuery_Click for each sheet named in
    ''' eLambda_WorksheetNames, in each open workbook named in eLambda_WorkbookNames. Each hit
    ''' writes its own result sheet, with an optional 3D report, and each workbook is saved after
    ''' its sheets.
    ''' </summary>
    Private Sub eLambda_DynamicQuery_Function()
        EmptyGlobalVariables()
        ErrorProvider1.Clear()
        If String.IsNullOrWhiteSpace(RTB.Text) Then
            MessageBox.Show("Please select the condition", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else

            If CheckColumnContain.Checked Then
                If ColConList.SelectedIndex = -1 Then
                    ErrorProvider1.SetError(ColConListB, "Please click here to select a value")
                    Exit Sub
                Else
                    If RTB.Text = "[" & CheckedListColumn.SelectedItem.ToString & "]" Then
                        ErrorProvider1.SetError(ColConListB, "Please click here to select a value")
                        Exit Sub
                    End If
                End If
            End If
            gReFirstFld = RTB.Text
            gReFirstFld = gReFirstFld.Replace("Contains", "in")
            If SelField Is Nothing Then
                MessageBox.Show("Select Fields to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                If gCFNum.Contains(CheckedListColumn.SelectedItem.ToString) Or gCFStr.Contains(CheckedListColumn.SelectedItem.ToString) Or gCFMoney.Contains(CheckedListColumn.SelectedItem.ToString) Then
                    If gReFirstFld Is Nothing Then
                        MessageBox.Show("Select the Column contains option and then click on the select button to proceed!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Else
                    If RadioDateBig.Checked = False And RadioDateSmall.Checked = False And RadioDateBetw.Checked = False And RadioBlankDate.Checked = False Then
                        MessageBox.Show("Select Date Field to perform this function!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If

            Dim WBCount As Integer = eLambda_WorkbookNames.Count - 1
            For wbc = 0 To WBCount
                Dim wbn As String = eLambda_WorkbookNames.Item(wbc).ToString
                Try
                    ' A workbook with no open window is skipped. Once a workbook's window is
                    ' activated, s is pointed at that workbook's file so the query reads from it.
                    Globals.ThisAddIn.Application.Windows(wbn & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                Dim SheetsList As New ArrayList
                Try
                    For Each sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        SheetsList.Add(sheet.Name)
                    Next
                Catch ex As Exception: End Try
                Dim Wsc As Integer = eLambda_WorksheetNames.Count - 1
                For shtct = 0 To Wsc
                    Dim ws As String = eLambda_WorksheetNames.Item(shtct).ToString

                    ' Configured sheet names that are missing from this workbook jump to SkipThis,
                    ' which still closes the progress window and saves.
                    If SheetsList.Contains(ws) Then
                    Else
                        GoTo SkipThis
                    End If

                    processThread.Show("Loading """ & ws & """ Results...Please Wait")
                    ' The "$" suffix is how the ACE provider names a worksheet as a table.
                    tabname = ws & "$"


                    Try
                        ' Queries run only in workbook mode. In server mode each sheet passes
                        ' straight to SkipThis.
                        If Not Svr_sCAAT_Active Then
                            If gCFNum.Contains(CheckedListColumn.SelectedItem.ToString) Or gCFMoney.Contains(CheckedListColumn.SelectedItem.ToString) Then
                                If gReFirstFld = vbNullString Then
                                    res = "SELECT * from [" & tabname & "] where IsNull(" & SelField & ") "
                                Else
                                    res = "Select * from [" & tabname & "] where " & gReFirstFld & ""
                                End If
                            End If

                            If gCFStr.Contains(CheckedListColumn.SelectedItem.ToString) Then
                                res = " SELECT * from [" & tabname & "] where " & gReFirstFld & ""

                            End If

                            If gCFDate.Contains(CheckedListColumn.SelectedItem.ToString) Then
                                If RadioDateBig.Checked Then
                                    res = " select * from [" & tabname & "] where " & SelField & " > #" & DateTimeBig.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"
                                ElseIf RadioDateSmall.Checked Then
                                    res = " select * from [" & tabname & "] where " & SelField & " < #" & DateTimeSmall.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"

                                ElseIf RadioDateBetw.Checked Then
                                    res = " select * from [" & tabname & "] where " & SelField & " >= #" & DateDiffStarting.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# and " & SelField & " <= #" & DateDiffEnding.Value.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# "

                                ElseIf RadioBlankDate.Checked Then
                                    res = " select * from [" & tabname & "] where IsNull(" & SelField & ") "
                                End If
                            End If


                            GFName = "QueryByFormula"
                            Globals.ThisAddIn.Application.ScreenUpdating = False

                            Dim rs = GetContentFromDB123Jet(s, res)
                            Dim NoRecords As Boolean = rs.BOF And rs.EOF

                            If NoRecords Then

                                MessageBox.Show("No Records meet the Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else

                                Dim NewWorksheet = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                                Dim SheetName As String = "QueryByExample"

                                Try

                                    Dim ShtName = ListOfSheetNames(SheetName)
                                    Globals.ThisAddIn.Application.ActiveSheet.Name = ShtName
                                Catch
                                End Try


                                NewSheet(rs)
                            End If
                            If Chk_3DReports.Checked = True AndAlso Not NoRecords Then
                                EmpCol()
                                PivotTableMacro()
                                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                            End If
                        End If
                    Catch ex As Exception
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Me.Dispose()
                        MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                        Me.Close()
                    End Try

' Every sheet pass ends here, whether it was processed, skipped or failed.
SkipThis:
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next

                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            Next
            ' After all workbooks are done, the form closes and the Excel display flags turned off
            ' along the way are turned back on.
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Me.Close()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        End If
    End Sub


End Class

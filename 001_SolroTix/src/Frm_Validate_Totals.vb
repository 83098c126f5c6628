' Runs a group-by totals check inside Excel: for each group of the chosen fields, it sums a
' primary and a secondary numeric column and lists the groups whose rounded difference is not
' zero. Load picks the primary sheet or server table and fills the column lists. The selection
' handlers then chain from primary column to secondary column to group-by list, and choosing a
' secondary sheet reloads the field lists from that sheet or table. btn_Validate_Click checks the
' inputs and routes to a workbook (ACE) or server (SqlClient) routine for one or two sheets, or to
' a batch routine that repeats the run over listed workbooks and sheets. Each routine fills shared
' global result variables, then either only logs a template or runs the totals query and, for
' Details, one filtered query per differing group whose rows are merged for display or export.
Option Compare Text
Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal
Imports System.Data.SqlClient
Imports WINCER_GRD
Imports System.Drawing.Drawing2D

''' <summary>
''' The form's own fields hold only the secondary sheet's field lists and the objects used to read
''' them. Every other input and result passes through shared globals that the routines below set,
''' such as gREQryStr, gReGroupBy, cDs and DrillDataSet.
''' </summary>
Public Class Frm_Validate_Totals
    ''' <summary>
    ''' Names of the numeric columns of the chosen secondary sheet or table, rebuilt on each
    ''' secondary choice. They fill cb_SecCol in multiple-sheet mode, and the multiple-sheet
    ''' workbook routines use them to decide whether a group field is compared through Cstr or as
    ''' stored.
    ''' </summary>
    Dim NumField As New List(Of String)()
    ''' <summary>
    ''' Every field name of the chosen secondary sheet or table, kept in header order for a workbook
    ''' and in the order the schema query returns for a server table. It refills both field lists on
    ''' a secondary choice and feeds the group-by list when cb_SecCol changes in multiple-sheet
    ''' mode.
    ''' </summary>
    Dim OrderFields As New List(Of String)()
    ''' <summary>
    ''' Column schema that ACE returns for the secondary worksheet. In workbook mode each reload
    ''' replaces the whole table. In server mode it is only cleared, never refilled.
    ''' </summary>
    Dim Schemadt As New DataTable
    ''' <summary>
    ''' ACE connection used only while reading the secondary sheet's schema. The validation routines
    ''' declare their own local connections under the same name, which hide this field inside those
    ''' blocks.
    ''' </summary>
    Dim oleConn As OleDb.OleDbConnection
    ''' <summary>
    ''' pathname holds the full path of the active workbook, which the schema connection opens.
    ''' RowCount receives the used-range row count of the secondary sheet, as text.
    ''' </summary>
    Dim pathname As String = Nothing, RowCount As String = Nothing, Condition As String = Nothing
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Fills the sheet, column and field lists. The dialog disposes itself and stops if no fields,
    ''' or no date fields, are known.
    ''' </summary>
    Private Sub Frm_Validate_Totals_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cp keeps the name of the workbook that was active when the dialog opened.
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
        End If
        ' Sets the quick-tip topic from the edition flag checked first. Three of the four branches
        ' set "Totals", and only the second flag gives "Validate Totals".
        If eCAAT_BI_SelectState Then
            GlobalVariable1.QuickTip = "Totals"
        ElseIf eCAAT_Pro_SelectState Then
            GlobalVariable1.QuickTip = "Validate Totals"
        ElseIf SCAAT_SelectState Then
            GlobalVariable1.QuickTip = "Totals"
        Else
            GlobalVariable1.QuickTip = "Totals"
        End If
        ' Any exception in the rest of Load is swallowed by the outer Catch. Unless one of the
        ' early exits below disposed it, the dialog still opens with whatever lists were filled
        ' before the failure.
        Try
            GlobalVariable1.Stylize(Me)
            If GlobalVariable1.gCFAllFields.Count = 0 Then
                ' The message title follows the connection mode. Both branches show the same text.
                If Server_Connection.Svr_sCAAT_Active = True Then
                    MessageBox.Show("No fields are available to perform this task", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf Server_Connection.Svr_sCAAT_Active = False Then
                    MessageBox.Show("No fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ' Disposing inside Load ends the form before it is shown. DoEvents lets pending
                ' window messages run, and Exit Sub stops the rest of Load from touching the
                ' disposed controls.
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If
            ' The task also requires at least one date field before the dialog opens.
            If GlobalVariable1.gCFDate.Count = 0 Then
                If Server_Connection.Svr_sCAAT_Active = True Then
                    MessageBox.Show("No Date fields are available to perform this task", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf Server_Connection.Svr_sCAAT_Active = False Then
                    MessageBox.Show("No Date fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If


            ' Server mode: the primary is the table in Svr_gReTblNo, and every other table in
            ' Svr_Tablelist is a secondary candidate.
            If Server_Connection.Svr_sCAAT_Active = True Then
                Try
                    ' Alerts and screen updating stay off until the dialog closes or a run ends.
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    ' ShtName is the shared global that holds the primary name. The primary list
                    ' gets this one item, so SelectedIndex 0 always has an item to select in this
                    ' branch.
                    GlobalVariable1.ShtName = Server_Connection.Svr_gReTblNo
                    cb_PrimarySht.Items.Add(GlobalVariable1.ShtName)
                    cb_PrimarySht.SelectedIndex = 0
                    ' Table names are compared by their ToString text under Option Compare Text,
                    ' so the primary is left out of the secondary list even if the names differ
                    ' only in case.
                    For Each s As Object In Server_Connection.Svr_Tablelist
                        If s.ToString <> GlobalVariable1.ShtName Then
                            cb_SecSht.Items.Add(s.ToString)
                        End If
                    Next
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                Catch as1 As Exception
                    ' A failure while listing tables only ends the progress bar. Load then goes on
                    ' to the column lists with whatever sheet items were added.
                    GlobalVariable1.EndProgressBar()
                End Try
            ElseIf Server_Connection.Svr_sCAAT_Active = False Then
                Try
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    ' Workbook mode: the active sheet is the primary, and the other worksheets of
                    ' the active workbook are secondary candidates. The <> below ignores case
                    ' under Option Compare Text.
                    GlobalVariable1.ShtName = Globals.ThisAddIn.Application.ActiveSheet.Name
                    cb_PrimarySht.Items.Add(GlobalVariable1.ShtName)
                    cb_PrimarySht.SelectedIndex = 0
                    ' Worksheets is a COM collection, so each item is a late-bound object. VB
                    ' resolves cb.name and cb.Name to the same member because member names ignore
                    ' case.
                    For Each cb As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        If cb.name <> GlobalVariable1.ShtName Then
                            cb_SecSht.Items.Add(cb.Name)
                        End If
                    Next
                    Globals.ThisAddIn.Application.DisplayAlerts = False
                    Globals.ThisAddIn.Application.ScreenUpdating = False
                Catch as1 As Exception
                    GlobalVariable1.EndProgressBar()
                End Try
            End If

            ' Primary column candidates are the fields found in both lists, kept in gCFOrderFields
            ' order. List.Contains compares with case, unlike the = and <> comparisons in this
            ' file, which follow Option Compare Text.
            For I As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                If GlobalVariable1.gCFNum.Contains(GlobalVariable1.gCFOrderFields(I).ToString) Then
                    cb_PriCol.Items.Add(GlobalVariable1.gCFOrderFields(I))
                End If
            Next
            ' Setting the index raises cb_PriCol_SelectedIndexChanged, which fills cb_SecCol. With
            ' no numeric field the list is empty, this line throws, and the outer Catch ends the
            ' load with the field lists left empty.
            cb_PriCol.SelectedIndex = 0
            ' Both field lists start from the primary's fields through AddGroupByFieldsPre. A
            ' later secondary sheet choice clears them and refills them with that sheet's fields
            ' instead.
            lstSelFldsToDisplay.Items.Clear()
            lstGrpSelFlds.Items.Clear()
            GlobalSubs.AddGroupByFieldsPre(lstSelFldsToDisplay)
            GlobalSubs.AddGroupByFieldsPre(lstGrpSelFlds)
            chk_SelectAllFields.Checked = False
            ' Setting False before True makes CheckedChanged fire even when the box was already
            ' checked, so every freshly loaded display field ends up checked.
            chk_SelectAllFields.Checked = True
        Catch as1 As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Also runs inside InitializeComponent, where the designer sets rb_SingleSheet.Checked, so the
    ''' secondary sheet controls start hidden.
    ''' </summary>
    Private Sub rb_SingleSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SingleSheet.CheckedChanged
        If rb_SingleSheet.Checked = True Then
            lbl_SecSht.Visible = False
            cb_SecSht.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Only shows the secondary sheet controls. Neither radio button handler touches cb_SecCol, so
    ''' after a mode switch its items stay as the last handler left them until a primary column or
    ''' secondary sheet is chosen again.
    ''' </summary>
    Private Sub rb_MultipleSheets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_MultipleSheets.CheckedChanged
        If rb_MultipleSheets.Checked = True Then
            lbl_SecSht.Visible = True
            cb_SecSht.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Refills the secondary column list only in single-sheet mode: the same numeric fields minus
    ''' the primary column, so the two choices can never be the same column. In multiple-sheet mode
    ''' cb_SecSht_SelectedIndexChanged fills it from the secondary sheet.
    ''' </summary>
    Private Sub cb_PriCol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_PriCol.SelectedIndexChanged
        ' Cleared in both modes. In multiple-sheet mode a new primary column therefore empties the
        ' secondary list, and it stays empty until a secondary sheet is chosen again.
        cb_SecCol.Items.Clear()
        If rb_SingleSheet.Checked = True Then
            For I As Integer = 0 To GlobalVariable1.gCFNum.Count - 1
                ' SelectedItem already holds the new primary here, because this handler runs after
                ' the index changes. Under Option Compare Text a numeric field that differs from
                ' the primary only in letter case is also left out.
                If GlobalVariable1.gCFNum(I) <> cb_PriCol.SelectedItem.ToString Then
                    cb_SecCol.Items.Add(GlobalVariable1.gCFNum(I))
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Group-by candidates leave out the chosen secondary column. In multiple-sheet mode they come
    ''' from the secondary sheet's fields, otherwise from gCFOrderFields. The &lt;&gt; ignores case
    ''' under Option Compare Text.
    ''' </summary>
    Private Sub cb_SecCol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_SecCol.SelectedIndexChanged
        Try
            ' Clearing drops the earlier ticks, so group fields have to be ticked again after
            ' every change of the secondary column.
            lstGrpSelFlds.Items.Clear()
            If rb_MultipleSheets.Checked = True Then
                For I As Integer = 0 To OrderFields.Count - 1
                    If cb_SecCol.SelectedItem <> OrderFields(I) Then
                        lstGrpSelFlds.Items.Add(OrderFields(I))
                    End If
                Next
            Else
                For I As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                    If cb_SecCol.SelectedItem <> GlobalVariable1.gCFOrderFields(I) Then
                        lstGrpSelFlds.Items.Add(GlobalVariable1.gCFOrderFields(I))
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the field lists from the chosen secondary sheet or table. Everything from the
    ''' previous choice is cleared first so no stale names or numeric flags remain.
    ''' </summary>
    Private Sub cb_SecSht_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_SecSht.SelectedIndexChanged
        ' Everything from the previous secondary choice is dropped before anything is read. If the
        ' read below fails, the secondary column list stays empty rather than showing stale names.
        cb_SecCol.Items.Clear()
        NumField.Clear()
        OrderFields.Clear()
        Schemadt.Rows.Clear()
        ' DR is declared outside the Using blocks and closed explicitly once all rows are read,
        ' while the command and connection are still open.
        Dim sql As String, DR As SqlDataReader
        If Server_Connection.Svr_sCAAT_Active = True Then

            Try
                'DBS field
                Try
                    sql = Nothing
                    ' A new server connection is opened for each selection. Using disposes it even
                    ' when the query throws into the Catch just below.
                    Using SqlConn As New SqlConnection(Server_Connection.Svr_ConnectionString)
                        SqlConn.Open()
                        sql = Nothing
                        ' INFORMATION_SCHEMA.COLUMNS returns one row per column of the named table
                        ' in the given catalog. There is no ORDER BY, so OrderFields follows
                        ' whatever order the server returns.
                        sql = "SELECT column_Name,Data_Type FROM INFORMATION_SCHEMA.columns WHERE  TABLE_CATALOG=@Catalog and Table_Name = @TableName"
                        Using CmdData As New SqlCommand(sql)
                            With CmdData
                                .Connection = SqlConn
                                ' Appending "" turns a Nothing catalog into an empty string, so
                                ' AddWithValue always receives a string.
                                .Parameters.AddWithValue("@Catalog", Server_Connection.Svr_Con_Initial_Catalog & "")
                                ' The table name is bound as a parameter rather than pasted into
                                ' the query text. A name that matches no table returns no rows and
                                ' leaves both lists empty.
                                .Parameters.AddWithValue("@TableName", cb_SecSht.SelectedItem.ToString())
                                DR = .ExecuteReader()
                            End With
                            While DR.Read()
                                ' Every column name goes into OrderFields whatever its type, so
                                ' text and date columns still appear in the display and group-by
                                ' lists.
                                OrderFields.Add(DR.Item(0))
                                ' Only float, int, bigint and money columns count as numeric; they
                                ' become the secondary column candidates. Option Compare Text
                                ' makes these comparisons ignore case.
                                If DR.Item(1) = "float" Or DR.Item(1) = "int" Or DR.Item(1) = "bigint" Then
                                    NumField.Add(DR.Item(0))
                                ElseIf DR.Item(1) = "money" Then
                                    NumField.Add(DR.Item(0))
                                End If
                            End While
                            DR.Close()
                        End Using
                        SqlConn.Close()
                    End Using
                Catch as1 As Exception
                End Try
                ' Adding items does not change the selection, so no SelectedIndexChanged fires,
                ' and the group-by list refilled below is not overwritten by
                ' cb_SecCol_SelectedIndexChanged.
                For I As Integer = 0 To NumField.Count - 1
                    cb_SecCol.Items.Add(NumField(I))
                Next
                ' Both field lists are rebuilt from OrderFields, so in multiple-sheet mode the
                ' display and group-by choices are the secondary table's columns rather than the
                ' primary's.
                lstSelFldsToDisplay.Items.Clear()
                lstGrpSelFlds.Items.Clear()
                For i As Integer = 0 To OrderFields.Count - 1
                    lstSelFldsToDisplay.Items.Add(OrderFields(i))
                    lstGrpSelFlds.Items.Add(OrderFields(i))
                Next
                chk_SelectAllFields.Checked = False
                ' Forces CheckedChanged as in Load, so all fields of the new table start checked
                ' for display.
                chk_SelectAllFields.Checked = True
            Catch as1 As Exception
                GlobalVariable1.EndProgressBar()
            End Try

        ElseIf Server_Connection.Svr_sCAAT_Active = False Then

            Try
                'Excel Field Import
                pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Try
                    Dim chk1 As Object, k As Object, check As String
                    RowCount = Globals.ThisAddIn.Application.Worksheets(cb_SecSht.SelectedItem.ToString).UsedRange.Rows.Count
                    chk1 = Globals.ThisAddIn.Application.Worksheets(cb_SecSht.SelectedItem.ToString).UsedRange.Columns.Count
                    ' k runs from 1 through the used range's column count and reads row 1 cell by
                    ' cell. Example: a used range three columns wide whose second header cell is
                    ' empty gives two names in OrderFields.
                    For k = 1 To chk1
                        ' Only header cells with a value become fields, so OrderFields can hold
                        ' fewer names than the used range has columns.
                        If Globals.ThisAddIn.Application.Worksheets(cb_SecSht.SelectedItem.ToString).Cells(1, k).value IsNot Nothing Then
                            ' check is a String, so the cell value is converted by late binding. A
                            ' numeric header such as 2023 becomes the text "2023".
                            check = Globals.ThisAddIn.Application.Worksheets(cb_SecSht.SelectedItem.ToString).Cells(1, k).value
                            ' Dots in header text become "#" so the names match the column names
                            ' the ACE provider reports for such headers and can be used in queries
                            ' against the sheet.
                            check = check.Replace(".", "#")
                            OrderFields.Add(check)
                        End If
                    Next
                Catch ex As Exception
                End Try

                ' ACE reads the workbook file on disk, so it sees the sheet as last saved. HDR=YES
                ' takes the first row as column names.
                oleConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & pathname & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                ' If ACE cannot open the file at pathname, Open throws and the outer Catch ends
                ' the reload. cb_SecCol then stays empty, and the display and group-by lists keep
                ' their previous items.
                oleConn.Open()
                ' The restrictions are catalog, schema and table; a worksheet is exposed as a
                ' table whose name ends in "$". The column types are those the provider infers
                ' from the cell data.
                Schemadt = oleConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, cb_SecSht.SelectedItem.ToString & "$"})

                For i As Integer = 0 To Schemadt.Rows.Count - 1
                    Dim dtypes As Object
                    Dim hit As Boolean
                    ' DATA_TYPE holds the OLE DB type code as a number, which is compared against
                    ' the OleDbType enum values below by late binding.
                    dtypes = Schemadt.Rows(i)("DATA_TYPE")
                    ' Any integer or decimal OLE DB type counts as numeric; Currency is accepted
                    ' separately below. Text or mixed columns never reach cb_SecCol.
                    hit = dtypes = OleDbType.Integer OrElse dtypes = OleDbType.[Single] OrElse dtypes = OleDbType.SmallInt OrElse
              dtypes = OleDbType.Decimal OrElse dtypes = OleDbType.Double OrElse dtypes = OleDbType.Numeric OrElse
              dtypes = OleDbType.TinyInt OrElse dtypes = OleDbType.UnsignedBigInt OrElse dtypes = OleDbType.UnsignedInt OrElse
              dtypes = OleDbType.UnsignedSmallInt OrElse dtypes = OleDbType.UnsignedTinyInt OrElse dtypes = OleDbType.BigInt
                    If hit Then
                        NumField.Add(Schemadt.Rows(i)("COLUMN_NAME").ToString())
                    Else
                        hit = (dtypes = OleDbType.Currency)
                        If hit Then
                            NumField.Add(Schemadt.Rows(i)("COLUMN_NAME").ToString())
                        End If
                    End If
                Next
                oleConn.Close()
                ' The secondary column list takes the schema's numeric columns in schema row
                ' order. These names come from ACE, whereas OrderFields holds the header text
                ' after the dot replacement above.
                For I As Integer = 0 To NumField.Count - 1
                    cb_SecCol.Items.Add(NumField(I))
                Next
                lstSelFldsToDisplay.Items.Clear()
                lstGrpSelFlds.Items.Clear()
                For i As Integer = 0 To OrderFields.Count - 1
                    lstSelFldsToDisplay.Items.Add(OrderFields(i))
                    lstGrpSelFlds.Items.Add(OrderFields(i))
                Next
                chk_SelectAllFields.Checked = False
                ' Forces CheckedChanged as in Load, so all fields of the new sheet start checked
                ' for display.
                chk_SelectAllFields.Checked = True
            Catch as1 As Exception
                GlobalVariable1.EndProgressBar()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Clears the template modified flag and restores the alerts and screen updating turned off at
    ''' load.
    ''' </summary>
    Private Sub btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
        ' The modified flag is reset whenever the dialog is dismissed this way, so a later dialog
        ' starts with it False.
        GlobalVariable1.SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Only the display list follows this box; group-by choices are left as they are.
    ''' </summary>
    Private Sub chk_SelectAllFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SelectAllFields.CheckedChanged
        If chk_SelectAllFields.Checked = True Then
            SelectAll(lstSelFldsToDisplay)
        ElseIf chk_SelectAllFields.Checked = False Then
            UnSelectAll(lstSelFldsToDisplay)
        End If
    End Sub
    ''' <summary>
    ''' When eLambda_Status is "True", the batch routine runs instead. Otherwise inputs are checked
    ''' in the order shown, and the first missing one is marked with ErrorProvider1 or a message
    ''' before stopping.
    ''' </summary>
    Private Sub btn_Validate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Validate.Click
        ' Under Option Compare Text this comparison also matches "true". Any other text, including
        ' Nothing, takes the interactive path below.
        If eLambda_Status = "True" Then
            eLambda_ValidateTotals_Function()
            Exit Sub
        End If
        ' Clearing first removes marks from an earlier click, so only the first missing input of
        ' this click is flagged.
        ErrorProvider1.Clear()
        If rb_SingleSheet.Checked = True Then
            ' SelectedItem is an Object, so this = comparison is late-bound. An unselected combo
            ' gives Nothing, the comparison is True, and the method stops before any routine runs.
            If cb_PriCol.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_PriCol, "Select the Primary to validate.")
                Exit Sub
            End If
            If cb_SecCol.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecCol, "Select the Secondary to validate.")
                Exit Sub
            End If
            If lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If lstGrpSelFlds.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the group by fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Try
                ' When a saved template is being updated, it is marked modified and its selected row
                ' is deleted before the run.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch as1 As Exception
            End Try
            ' In single-sheet mode the connection mode chooses between the SqlClient routine and
            ' the ACE workbook routine. Both routines read the same form controls.
            If Server_Connection.Svr_sCAAT_Active = True Then
                ValidateSingleSheets_sCAAT()
            ElseIf Server_Connection.Svr_sCAAT_Active = False Then
                ValidateSingleSheets()
            End If
        ElseIf rb_MultipleSheets.Checked = True Then
            ' In multiple-sheet mode the secondary sheet is checked first, because cb_SecCol only
            ' receives items once a secondary sheet has been chosen.
            If cb_SecSht.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecSht, "Select the Secondary to validate.")
                Exit Sub
            End If
            If cb_PriCol.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_PriCol, "Select the Primary to validate.")
                Exit Sub
            End If
            If cb_SecCol.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecCol, "Select the Secondary to validate.")
                Exit Sub
            End If
            If lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If lstGrpSelFlds.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the group by fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Try
                ' When a saved template is being updated, it is marked modified and its selected row
                ' is deleted before the run.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch as1 As Exception
            End Try
            ' As in single-sheet mode, the connection mode picks the server or workbook routine
            ' for two sheets.
            If Server_Connection.Svr_sCAAT_Active = True Then
                ValidateMultipleSheets_sCAAT()
            ElseIf Server_Connection.Svr_sCAAT_Active = False Then
                ValidateMultipleSheets()
            End If
        End If
        ' Runs after every validation routine returns, including after "No Records Found". It
        ' closes the dialog and restores the Excel settings turned off at load.
        GlobalVariable1.EndProgressBar()
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Workbook mode, one sheet. Totals the primary and secondary columns per group on the primary
    ''' sheet through ACE. Summary lists the differing groups; Details runs one query per differing
    ''' group and lists its rows with the checked display fields.
    ''' </summary>
    Private Sub ValidateSingleSheets()
        ' The progress bar starts before the Try, so it is shown even if reading the selections
        ' fails. Both Catch paths and the last line of the method end it again.
        STartProgressBar()
        Try
            ' y refers to the same FrmNavigate instance as x. The grid is bound through x, and the
            ' result is shown or exported through y.
            Dim x As New FrmNavigate
            Dim y As FrmNavigate = x
            ' resultform and DetailsOrSummary are shared globals, reset at the start of every run
            ' before this run sets them.
            resultform = False
            DetailsOrSummary = ""
            Dim ShtName As String = Nothing
            ShtName = cb_PrimarySht.SelectedItem.ToString
            ' rb_Details and rb_Summary sit in GroupBox3 and exclude each other, so they are never
            ' both checked. resultform therefore ends up True and results open in the FrmNavigate
            ' dialog. The eLambda runs export instead.
            If rb_Details.Checked = True And rb_Summary.Checked = True Then
                resultform = False
            Else
                resultform = True
            End If
            Dim GrpBy As String = Nothing

            gRESelFld_ToDis.Clear()
            Dim SelFieldstoDisplay As String = Nothing
            For I As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(I))
                ' Each checked display field is bracketed and followed by a comma. Example: Branch
                ' and Amount give "[Branch],[Amount]," before the trailing comma is trimmed.
                SelFieldstoDisplay = SelFieldstoDisplay & "[" & lstSelFldsToDisplay.CheckedItems.Item(I).ToString() & "],"
            Next
            ' TrimEnd needs at least one checked display field, or SelFieldstoDisplay stays
            ' Nothing and this throws. btn_Validate_Click stops before that case.
            SelFieldstoDisplay = SelFieldstoDisplay.TrimEnd(",")

            ' Shared mode flag, set to "Single" here and to "Multiple" in the multiple-sheet
            ' routines.
            SinglsheetOrMultipleSheet = "Single"

            gReGroupBy = Nothing
            Dim grpCondition As String = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim SelFields As String = Nothing
                ' CheckedItems come in list order, not the order the boxes were ticked. If Branch
                ' is above Region in the list, ticking Region first still gives
                ' "[Branch],[Region]".
                For o As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    ' Example: with Branch and Region checked, SelFields becomes
                    ' "[Branch],[Region]," and gReGroupBy becomes "[Branch],[Region]" after the
                    ' trim. The same text serves as both the select list prefix and the Group By
                    ' clause.
                    SelFields = SelFields & "[" & lstGrpSelFlds.CheckedItems(o).ToString & "],"
                    grpCondition = ("Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(o).ToString & "]))) = '") & CelValue1 & "' And"

                Next
                ' The summary query needs at least one group field; btn_Validate_Click checks this
                ' before any Validate routine runs.
                gReGroupBy = SelFields.TrimEnd(",")
            End If
            Try
                Dim PriCol As String = Nothing
                PriCol = cb_PriCol.SelectedItem.ToString
                Dim SecCol As String = Nothing
                SecCol = cb_SecCol.SelectedItem.ToString
                ' ACE exposes a worksheet as a table whose name ends in "$".
                gReFirstFld = ShtName & "$"
                gReActualcond = Nothing
                ' Names this check in the shared result state before the branch fills the other
                ' result variables.
                GFName = "ValidateTotals"
                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    ' The primary and secondary column names are stored in the shared result
                    ' variables that the audit copies below take over.
                    gReSecFld = PriCol
                    gReMinVal = SecCol
                    gRePeriodType = DetailsOrSummary
                    ' gReRngTo is "1" in single-sheet runs and "2" in multiple-sheet runs.
                    gReRngTo = "1"

                    ' The clear runs before the copies below so they are not wiped. Fields not set
                    ' in this method, such as gReIncrVal and gReRngFrom, carry whatever value they
                    ' already hold.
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

                    ' When eCTemp is "Yes", the settings are added to the template log and the
                    ' method stops before any query runs.
                    If eCTemp = "Yes" Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateTotals"
                        AddTo_TemplateLog(1)
                        ' This Exit Sub skips the EndProgressBar at the end of this method.
                        ' btn_Validate_Click still ends the progress bar and closes the dialog
                        ' after the return.
                        Exit Sub
                    End If

                    ' Only groups whose rounded difference is not zero are listed. Example: a
                    ' group with a primary sum of 1250.40 and a secondary sum of 1250.00 gives
                    ' 0.40, which rounds to 0, so the group is left out. A group with 980.00
                    ' against 975.25 gives 4.75, which rounds to 5, so the group is listed with
                    ' Diff 5.
                    gREQryStr = "SELECT " & gReGroupBy & ",Sum([" & PriCol & "]) as [SumOf_" & PriCol & "],Sum([" & SecCol & "]) as [SumOf_" & SecCol & "],Round(Sum([" & PriCol & "]) - Sum([" & SecCol & "]),0) as Diff FROM [" & gReFirstFld & "] Group By " & gReGroupBy & " Having Round((Sum([" & PriCol & "]) - Sum([" & SecCol & "])),0) <> 0"
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    ' gREQryStr and s are set just before this call. When it returns True,
                    ' cDs.Tables(0) is read as the summary result.
                    If FrmResultsEarlyBinding() = True Then
                        ' Zero summary rows ends the run with a message. Exit Sub skips the
                        ' EndProgressBar at the end of the method, so it is called here first.
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            Try
                                ' Binding the summary table lets each row's group values be read
                                ' by column name below. This works because the summary query
                                ' selects every group-by field under its own name.
                                x.DataGridView1.DataSource = cDs.Tables(0)
                                ' Collects the detail rows of every differing group. Each Fill
                                ' makes a table with the same default name and no primary key, so
                                ' Merge appends its rows to the first table.
                                DrillDataSet = New DataSet()
                                Dim oleCmd As OleDbCommand = Nothing
                                Dim oleAdp As OleDbDataAdapter = Nothing
                                Dim ds As DataSet = New DataSet
                                ' A second ACE connection is opened on the same saved file for the
                                ' detail queries. Using closes it even if the loop throws into the
                                ' Catch below.
                                Using oleConn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    oleConn.Open()
                                    Dim SelValue As String = Nothing
                                    ' One detail query runs per summary row, all over this one
                                    ' open connection. A summary with 12 differing groups runs 12
                                    ' queries.
                                    For I As Integer = 0 To x.DataGridView1.Rows.Count - 1
                                        Dim SQLStrMain As String = Nothing
                                        ' CelValue takes the first column of the current summary row.
                                        CelValue = x.DataGridView1.Rows(I).Cells(0).Value
                                        Dim Sqlstr As String = Nothing
                                        ' A new list per summary row keeps each group's parameters
                                        ' apart. An OleDbParameter can belong to only one
                                        ' command's collection, and each group's command gets
                                        ' fresh ones.
                                        Dim SqlParams As New List(Of OleDbParameter)
                                        Try
                                            ' Clauses are appended in CheckedItems order, the same
                                            ' order as the parameters. The first "?" is therefore
                                            ' bound to the first checked group field's value from
                                            ' this summary row.
                                            For iCondition As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                Dim groupByValue As String = Nothing
                                                Try
                                                    ' A DBNull key in the summary grid cannot convert to
                                                    ' String, so the Catch turns it into an empty
                                                    ' string. A column name missing from the grid lands
                                                    ' there too. An empty string matches the
                                                    ' IIf(IsNull(...),'',...) clause, so null and empty
                                                    ' keys select the same detail rows.
                                                    SelValue = x.DataGridView1.Rows(I).Cells(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString).Value
                                                Catch
                                                    SelValue = ""
                                                End Try
                                                ' groupByValue holds the field name that goes into
                                                ' the brackets, while SelValue holds the cell value
                                                ' that becomes the parameter.
                                                groupByValue = lstGrpSelFlds.CheckedItems.Item(iCondition).ToString
                                            ' A group field in none of gCFStr, gCFNum and gCFDate adds no
                                                ' condition, so it does not narrow that group's detail
                                                ' rows.
                                                If gCFStr.Contains(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString) Then
                                                    Sqlstr = Sqlstr & "IIf(IsNull([" & groupByValue & "]),'', [" & groupByValue & "]) = ? And "
                                                    ' OleDb binds parameters by position, not by name.
                                                    ' The order of SqlParams must match the order of the
                                                    ' "?" markers in Sqlstr; the "@p" names are only
                                                    ' labels.
                                                    SqlParams.Add(New OleDbParameter("@p" & SqlParams.Count, If(SelValue, "")))
                                            ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString) OrElse gCFDate.Contains(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString) Then
                                                ' Numeric and date group fields are turned into text so they
                                                    ' can be compared with the string parameter taken
                                                    ' from the grid. Nulls become '' first, matching the
                                                    ' "" fallback in the parameter.
                                                Sqlstr = Sqlstr & " Cstr(IIf(IsNull([" & groupByValue & "]),'',[" & groupByValue & "])) = ? And "
                                                    SqlParams.Add(New OleDbParameter("@p" & SqlParams.Count, If(SelValue, "")))
                                                End If
                                            Next
                                        Catch
                                        End Try
                                        Dim TBDKeyCon As String = Nothing

                                        ' Strips the " And " left after the last text clause. It trims
                                        ' trailing spaces, then every trailing d, every trailing n and
                                        ' every trailing A, then spaces again. Example:
                                        ' "IIf(IsNull([Region]),'', [Region]) = ? And " becomes
                                        ' "IIf(IsNull([Region]),'', [Region]) = ?". This works because
                                        ' each clause ends in "?" before the joiner; a clause ending
                                        ' in d, n or A would lose those letters too.
                                        Sqlstr = Sqlstr.TrimEnd(" ")
                                        Sqlstr = Sqlstr.TrimEnd("d")
                                        Sqlstr = Sqlstr.TrimEnd("n")
                                        Sqlstr = Sqlstr.TrimEnd("A")
                                        Sqlstr = Sqlstr.TrimEnd(" ")

                                        ' SQLStrMain is set only for Details; this loop runs only
                                        ' inside the Details branch.
                                        If rb_Details.Checked = True Then
                                            ' Example: display fields Branch and Amount with text
                                            ' group fields Branch and Region give "Select
                                            ' [Branch],[Amount] From [Sales$] WHERE
                                            ' IIf(IsNull([Branch]),'', [Branch]) = ? And
                                            ' IIf(IsNull([Region]),'', [Region]) = ?".
                                            SQLStrMain = "Select " & SelFieldstoDisplay & " From [" & gReFirstFld & "] WHERE " & Sqlstr & ""
                                        ElseIf rb_Summary.Checked = True Then
                                        End If
                                        ' Each group's query runs in its own Try. A group whose
                                        ' query fails adds no rows, and the loop goes on to the
                                        ' next summary row.
                                        Try
                                            ds = New DataSet
                                            ' A new command per group starts with an empty
                                            ' parameter collection, so AssignParameters adds
                                            ' exactly this group's values in marker order.
                                            oleCmd = New OleDbCommand(SQLStrMain, oleConn)
                                            With oleCmd
                                                .CommandType = CommandType.Text
                                                ' Each per-group detail query may run for up to 300
                                                ' seconds.
                                                .CommandTimeout = 300
                                            End With
                                            AssignParameters(oleCmd, SqlParams.ToArray())
                                            oleAdp = New OleDbDataAdapter(oleCmd)
                                            ' The connection is already open, so Fill leaves it
                                            ' open for the next group. Each Fill writes into the
                                            ' fresh ds created above.
                                            oleAdp.Fill(ds)
                                            oleCmd.Cancel()
                                            ' DrillDataSet was created before the loop, so
                                            ' IsNothing is False and every group's rows, the first
                                            ' group's included, go through Merge.
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = ds
                                            Else
                                                DrillDataSet.Merge(ds)
                                            End If
                                        Catch as1 As Exception
                                        End Try
                                    Next
                                    oleConn.Close()
                                End Using
                                ' If no detail query filled a table, Tables(0) throws and the
                                ' Catch below ends the run without showing or exporting anything.
                                x.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                cDs = New DataSet
                                ' cDs now refers to the merged detail rows rather than the totals
                                ' result, so the result form works with the detail set.
                                cDs = DrillDataSet
                                If resultform = False Then
                                    If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                        x.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    End If
                                    y.ExportToExcel()
                                Else
                                    ' ShowDialog blocks until the result form is closed, and
                                    ' Dispose then frees it. Only after that does control return
                                    ' to btn_Validate_Click, which closes this dialog.
                                    y.ShowDialog()
                                    y.Dispose()
                                End If

                            Catch as1 As Exception
                            End Try
                        End If
                    Else
                        ' When binding fails, alerts and screen updating are turned back on before
                        ' the message box, so Excel can redraw while it is shown.
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    y = Nothing
                Else
                    ' Summary keeps the totals rows that FrmResultsEarlyBinding placed in cDs and
                    ' hands them to the result form without any detail queries.
                    DetailsOrSummary = "Summary"
                    gReSecFld = PriCol
                    gReMinVal = SecCol
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"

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
                        gReReRunStatus = False
                        temp_GFunName = "ValidateTotals"
                        AddTo_TemplateLog(1)
                        Exit Sub
                    End If

                    ' Summary results come straight from this query, with no per-group detail
                    ' queries.
                    gREQryStr = "SELECT " & gReGroupBy & ",Sum([" & PriCol & "]) as [SumOf_" & PriCol & "],Sum([" & SecCol & "]) as [SumOf_" & SecCol & "],Round(Sum([" & PriCol & "]) - Sum([" & SecCol & "]),0) as Diff FROM [" & gReFirstFld & "] Group By " & gReGroupBy & " Having Round((Sum([" & PriCol & "]) - Sum([" & SecCol & "])),0) <> 0"
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    If FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            ' The form receives no grid binding in this branch, so it works from
                            ' cDs as FrmResultsEarlyBinding left it.
                            If resultform = False Then

                                y.ExportToExcel()
                            Else
                                y.ShowDialog()
                                y.Dispose()
                            End If
                        End If
                    Else
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    y = Nothing
                End If
            Catch as1 As Exception
                ' An error inside the run only ends the progress bar here, and the EndProgressBar
                ' at the end of the method runs again afterwards.
                GlobalVariable1.EndProgressBar()
            End Try
        Catch as1 As Exception
        End Try
        ' Reached after a normal finish and after caught errors, but not after the Exit Sub on the
        ' template or "No Records Found" paths.
        GlobalVariable1.EndProgressBar()
    End Sub
    ''' <summary>
    ''' Workbook mode with a secondary sheet chosen. Builds the same queries on the primary sheet,
    ''' but decides text or numeric matching from NumField, the secondary sheet's numeric fields.
    ''' </summary>
    Private Sub ValidateMultipleSheets()
        STartProgressBar()
        Try
            Dim x As New FrmNavigate
            Dim y As FrmNavigate = x
            resultform = False
            DetailsOrSummary = ""
            Dim ShtName As String = Nothing
            ' The primary sheet name is read before the Try, so an empty primary list throws here
            ' into the outer Catch and the method ends with only the final EndProgressBar.
            ShtName = cb_PrimarySht.SelectedItem.ToString
            If rb_Details.Checked = True And rb_Summary.Checked = True Then
                resultform = False
            Else
                resultform = True
            End If
            Dim GrpBy As String = Nothing

            gRESelFld_ToDis.Clear()
            Dim SelFieldstoDisplay As String = Nothing
            For I As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(I))
                SelFieldstoDisplay = SelFieldstoDisplay & "[" & lstSelFldsToDisplay.CheckedItems.Item(I).ToString() & "],"
            Next
            SelFieldstoDisplay = SelFieldstoDisplay.TrimEnd(",")

            ' Marks the run as two-sheet for the shared state. The data queries below still read
            ' only the primary sheet.
            SinglsheetOrMultipleSheet = "Multiple"

            gReGroupBy = Nothing
            Dim grpCondition As String = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim SelFields As String = Nothing
                For o As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    SelFields = SelFields & "[" & lstGrpSelFlds.CheckedItems(o).ToString & "],"

                Next
                gReGroupBy = SelFields.TrimEnd(",")
            End If
            Try
                Dim PriCol As String = Nothing
                PriCol = cb_PriCol.SelectedItem.ToString
                Dim SecCol As String = Nothing
                SecCol = cb_SecCol.SelectedItem.ToString
                ' The secondary sheet does not appear in any query here. It only supplies NumField
                ' and the field lists shown in the dialog.
                gReFirstFld = ShtName & "$"
                gReActualcond = Nothing
                GFName = "ValidateTotals"
                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    gReSecFld = PriCol
                    gReMinVal = SecCol
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"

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
                        gReReRunStatus = False
                        temp_GFunName = "ValidateTotals"
                        AddTo_TemplateLog(1)
                        Exit Sub
                    End If

                    ' Same totals query as the single-sheet path, run against the primary sheet.
                    gREQryStr = "SELECT " & gReGroupBy & ",Sum([" & PriCol & "]) as [SumOf_" & PriCol & "],Sum([" & SecCol & "]) as [SumOf_" & SecCol & "],Round(Sum([" & PriCol & "]) - Sum([" & SecCol & "]),0) as Diff FROM [" & gReFirstFld & "] Group By " & gReGroupBy & " Having Round((Sum([" & PriCol & "]) - Sum([" & SecCol & "])),0) <> 0"
                    ' The workbook path is read just before the totals query runs, so it names the
                    ' workbook active at that moment.
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    If FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            Try
                                x.DataGridView1.DataSource = cDs.Tables(0)
                                DrillDataSet = New DataSet()
                                Dim oleCmd As OleDbCommand = Nothing
                                Dim oleAdp As OleDbDataAdapter = Nothing
                                Dim ds As DataSet = New DataSet
                                Using oleConn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    oleConn.Open()
                                    Dim SelValue As String = Nothing
                                    ' One detail query per differing group, as in
                                    ' ValidateSingleSheets, over one open ACE connection.
                                    For I As Integer = 0 To x.DataGridView1.Rows.Count - 1
                                        Dim SQLStrMain As String = Nothing
                                        CelValue = x.DataGridView1.Rows(I).Cells(0).Value
                                        Dim Sqlstr As String = Nothing
                                        Dim SqlParams As New List(Of OleDbParameter)
                                        Try
                                            For iCondition As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                            ' A DBNull key cannot convert to String here, so the
                                            ' Catch turns it into an empty string, which matches
                                            ' null cells through the IIf clause.
                                            Try
                                                SelValue = x.DataGridView1.Rows(I).Cells(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString).Value
                                            Catch
                                                SelValue = ""
                                            End Try
                                                Dim groupByValue As String = lstGrpSelFlds.CheckedItems.Item(iCondition).ToString
                                                ' NumField holds the numeric fields of the secondary
                                                ' sheet, loaded in cb_SecSht_SelectedIndexChanged.
                                                ' Group fields outside it are compared as text.
                                                If NumField.Contains(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString) Then
                                                ' A field in NumField is compared as text. Example:
                                                ' a cell holding 42 becomes "42" through Cstr and
                                                ' matches the grid value "42".
                                                Sqlstr = Sqlstr & " Cstr(IIf(IsNull([" & groupByValue & "]),'',[" & groupByValue & "])) = ? And "
                                                    SqlParams.Add(New OleDbParameter("@p" & SqlParams.Count, If(SelValue, "")))
                                                Else
                                                    ' Any field not in NumField, whether text or date,
                                                    ' is compared as stored, with null turned into '' so
                                                    ' it matches an empty parameter.
                                                    Sqlstr = Sqlstr & "IIf(IsNull([" & groupByValue & "]),'', [" & groupByValue & "]) = ? And "
                                                    SqlParams.Add(New OleDbParameter("@p" & SqlParams.Count, If(SelValue, "")))
                                                End If

                                            Next
                                        Catch
                                        End Try
                                        ' Removes the trailing " And "; clauses end in "?" before the
                                        ' joiner.
                                        Sqlstr = Sqlstr.TrimEnd(" ")
                                        Sqlstr = Sqlstr.TrimEnd("d")
                                        Sqlstr = Sqlstr.TrimEnd("n")
                                        Sqlstr = Sqlstr.TrimEnd("A")
                                        Sqlstr = Sqlstr.TrimEnd(" ")

                                        If rb_Details.Checked = True Then
                                            ' Example: group fields Branch and Amount, with Amount
                                            ' in NumField, give "WHERE IIf(IsNull([Branch]),'',
                                            ' [Branch]) = ? And
                                            ' Cstr(IIf(IsNull([Amount]),'',[Amount])) = ?".
                                            SQLStrMain = "Select " & SelFieldstoDisplay & " From [" & gReFirstFld & "] WHERE " & Sqlstr & ""
                                        ElseIf rb_Summary.Checked = True Then
                                        End If
                                        Try
                                            ds = New DataSet
                                            oleCmd = New OleDbCommand(SQLStrMain, oleConn)
                                            With oleCmd
                                                .CommandType = CommandType.Text
                                                .CommandTimeout = 300
                                            End With
                                            AssignParameters(oleCmd, SqlParams.ToArray())
                                            oleAdp = New OleDbDataAdapter(oleCmd)
                                            oleAdp.Fill(ds)
                                            oleCmd.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = ds
                                            Else
                                                DrillDataSet.Merge(ds)
                                            End If
                                        Catch as1 As Exception
                                        End Try
                                    Next
                                    oleConn.Close()
                                End Using
                                x.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                cDs = New DataSet
                                ' cDs now refers to the merged detail rows, so both the dialog and
                                ' the export use them instead of the totals.
                                cDs = DrillDataSet
                                If resultform = False Then
                                    If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                        x.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    End If
                                    y.ExportToExcel()
                                Else
                                    y.ShowDialog()
                                    y.Dispose()
                                End If

                            Catch as1 As Exception
                            End Try
                        End If
                    Else
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    y = Nothing
                Else
                    ' Summary mode runs only the totals query and hands its rows in cDs to the
                    ' result form.
                    DetailsOrSummary = "Summary"
                    gReSecFld = PriCol
                    gReMinVal = SecCol
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"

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
                        gReReRunStatus = False
                        temp_GFunName = "ValidateTotals"
                        AddTo_TemplateLog(1)
                        Exit Sub
                    End If

                    gREQryStr = "SELECT " & gReGroupBy & ",Sum([" & PriCol & "]) as [SumOf_" & PriCol & "],Sum([" & SecCol & "]) as [SumOf_" & SecCol & "],Round(Sum([" & PriCol & "]) - Sum([" & SecCol & "]),0) as Diff FROM [" & gReFirstFld & "] Group By " & gReGroupBy & " Having Round((Sum([" & PriCol & "]) - Sum([" & SecCol & "])),0) <> 0"
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    If FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            If resultform = False Then

                                y.ExportToExcel()
                            Else
                                y.ShowDialog()
                                y.Dispose()
                            End If
                        End If
                    Else
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    y = Nothing
                End If
            Catch as1 As Exception
                GlobalVariable1.EndProgressBar()
            End Try
        Catch as1 As Exception
        End Try
        GlobalVariable1.EndProgressBar()
    End Sub
    ''' <summary>
    ''' Adds parameters in array order. For OleDb that order is the binding order of the "?"
    ''' markers. A Nothing array adds none.
    ''' </summary>
    Private Shared Sub AssignParameters(cmd As OleDbCommand, cmdParameters() As OleDbParameter)

        If cmdParameters Is Nothing Then Return
        For Each parm As OleDbParameter In cmdParameters
            cmd.Parameters.Add(parm)
        Next
    End Sub
    ''' <summary>
    ''' Releases one COM reference and forces a collection. obj is passed ByVal, so setting it to
    ''' Nothing clears only this copy.
    ''' </summary>
    Private Shared Sub releaseObject1(obj As Object)
        Try
            ' ReleaseComObject throws for an object that is not a COM object. The Catch absorbs
            ' that, so the method can be called with any value.
            ReleaseComObject(obj)
            obj = Nothing
        Catch
            obj = Nothing
        Finally
            ' Finally forces a collection on both the success and the failure path.
            GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' Server mode with a secondary table chosen. It runs the totals query on the primary table
    ''' and, for Details, one SqlClient query per differing group. Both branches of the field test
    ''' build the same clause, so a field's type does not change its condition.
    ''' </summary>
    Private Sub ValidateMultipleSheets_sCAAT()
        Try
            resultform = False
            DetailsOrSummary = ""
            Dim ShtName As String = Nothing
            ShtName = cb_PrimarySht.SelectedItem.ToString
            ' Server routines start their progress bar with StartPrB after the primary name is
            ' read.
            StartPrB()
            If rb_Details.Checked = True And rb_Summary.Checked = True Then
                resultform = False
            Else
                resultform = True
            End If
            Dim GrpBy As String = Nothing

            gRESelFld_ToDis.Clear()
            Dim SelFieldstoDisplay As String = Nothing
            For I As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(I))
                SelFieldstoDisplay = SelFieldstoDisplay & "[" & lstSelFldsToDisplay.CheckedItems.Item(I).ToString() & "],"
            Next
            SelFieldstoDisplay = SelFieldstoDisplay.TrimEnd(",")

            SinglsheetOrMultipleSheet = "Multiple"

            gReGroupBy = Nothing
            Dim grpCondition As String = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim SelFields As String = Nothing
                For o As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    SelFields = SelFields & "[" & lstGrpSelFlds.CheckedItems(o).ToString & "],"

                Next
                gReGroupBy = SelFields.TrimEnd(",")
            End If
            Try
                Dim PriCol As String = Nothing
                PriCol = cb_PriCol.SelectedItem.ToString
                Dim SecCol As String = Nothing
                SecCol = cb_SecCol.SelectedItem.ToString
                ' Server tables are used by their plain name, without the "$" suffix used for
                ' worksheets.
                gReFirstFld = ShtName
                gReActualcond = Nothing
                GFName = "ValidateTotals"
                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    gReSecFld = PriCol
                    gReMinVal = SecCol
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"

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


                    ' In server mode a background run is also only added to the template log and
                    ' never executed here.
                    If eCTemp = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateTotals"
                        AddTo_TemplateLog(1)
                        Exit Sub
                    End If

                    ' Same totals query, with the plain table name as the source.
                    gREQryStr = "SELECT " & gReGroupBy & ",Sum([" & PriCol & "]) as [SumOf_" & PriCol & "],Sum([" & SecCol & "]) as [SumOf_" & SecCol & "],Round(Sum([" & PriCol & "]) - Sum([" & SecCol & "]),0) as Diff FROM [" & gReFirstFld & "] Group By " & gReGroupBy & " Having Round((Sum([" & PriCol & "]) - Sum([" & SecCol & "])),0) <> 0"

                    ' The result forms are created only after the template check, so a
                    ' template-only or background run creates none.
                    Dim x As New FrmNavigate
                    Dim y As FrmNavigate = x
                    If Server_Connection.FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            GlobalVariable1.EndProgressBar()
                            MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            Try
                                x.DataGridView1.DataSource = cDs.Tables(0)
                                DrillDataSet = New DataSet()
                                Dim oleCmd As SqlCommand = Nothing
                                Dim oleAdp As SqlDataAdapter = Nothing
                                Dim ds As DataSet = New DataSet
                                ' One server connection serves all detail queries. It is opened
                                ' before the loop and closed after it.
                                Dim oleConn As New SqlConnection(Server_Connection.Svr_ConnectionString)
                                oleConn.Open()
                                Dim SelValue As String = Nothing
                                For I As Integer = 0 To x.DataGridView1.Rows.Count - 1
                                    Dim SQLStrMain As String = Nothing
                                    CelValue = x.DataGridView1.Rows(I).Cells(0).Value
                                    Dim Sqlstr As String = Nothing
                                    Dim SqlParams As New List(Of SqlParameter)
                                    Try
                                        For iCondition As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                            SelValue = x.DataGridView1.Rows(I).Cells(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString).Value
                                            Dim groupByValue As String = lstGrpSelFlds.CheckedItems.Item(iCondition).ToString
                                            ' The NumField test picks between two branches that
                                            ' build identical clause text and parameters.
                                            If NumField.Contains(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString) Then
                                                ' SqlClient binds parameters by name. The marker
                                                ' text uses SqlParams.Count before the Add, so the
                                                ' text and the parameter get the same index: @p0 for
                                                ' the first condition, @p1 for the next.
                                                Sqlstr = Sqlstr & "[" & groupByValue & "] = @p" & SqlParams.Count & " And "
                                                SqlParams.Add(New SqlParameter("@p" & SqlParams.Count, If(SelValue, "")))
                                            Else
                                                ' The marker and the parameter share the index from
                                                ' SqlParams.Count, so @p0 is bound to the first
                                                ' value added.
                                                Sqlstr = Sqlstr & "[" & groupByValue & "] = @p" & SqlParams.Count & " And "
                                                SqlParams.Add(New SqlParameter("@p" & SqlParams.Count, If(SelValue, "")))
                                            End If

                                        Next
                                    Catch
                                    End Try
                                    ' Removes the trailing " And "; clauses end in a parameter
                                    ' number before the joiner.
                                    Sqlstr = Sqlstr.TrimEnd(" ")
                                    Sqlstr = Sqlstr.TrimEnd("d")
                                    Sqlstr = Sqlstr.TrimEnd("n")
                                    Sqlstr = Sqlstr.TrimEnd("A")
                                    Sqlstr = Sqlstr.TrimEnd(" ")

                                    If rb_Details.Checked = True Then
                                        ' Example: group fields Branch and Region give "Select
                                        ' [Branch],[Amount] From [Sales] WHERE [Branch] = @p0 And
                                        ' [Region] = @p1", with @p0 and @p1 bound to that summary
                                        ' row's values.
                                        SQLStrMain = "Select " & SelFieldstoDisplay & " From [" & gReFirstFld & "] WHERE " & Sqlstr & ""
                                    ElseIf rb_Summary.Checked = True Then
                                    End If
                                    Try
                                        ds = New DataSet
                                        ' Each detail query may run for up to the 300-second
                                        ' timeout. Fill leaves the already open connection open
                                        ' for the next group.
                                        oleCmd = New SqlCommand(SQLStrMain, oleConn)
                                        With oleCmd
                                            .CommandType = CommandType.Text
                                            .CommandTimeout = 300
                                        End With
                                        AssignParameters_SQL(oleCmd, SqlParams.ToArray())
                                        oleAdp = New SqlDataAdapter(oleCmd)
                                        oleAdp.Fill(ds)
                                        oleCmd.Cancel()
                                        If IsNothing(DrillDataSet) Then
                                            DrillDataSet = ds
                                        Else
                                            DrillDataSet.Merge(ds)
                                        End If
                                    Catch as1 As Exception
                                    End Try
                                Next
                                oleConn.Close()
                                x.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                cDs = New DataSet
                                cDs = DrillDataSet
                                ' The progress bar is closed before the result dialog or export
                                ' starts.
                                GlobalVariable1.EndProgressBar()
                                If resultform = False Then
                                    If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                        x.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    End If
                                    y.ExportToExcel()
                                Else
                                    y.ShowDialog()
                                    y.Dispose()
                                End If

                            Catch as1 As Exception
                            End Try
                        End If
                    Else
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    y = Nothing
                Else
                    DetailsOrSummary = "Summary"
                    gReSecFld = PriCol
                    gReMinVal = SecCol
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"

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


                    If eCTemp = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateTotals"
                        AddTo_TemplateLog(1)
                        Exit Sub
                    End If

                    gREQryStr = "SELECT " & gReGroupBy & ",Sum([" & PriCol & "]) as [SumOf_" & PriCol & "],Sum([" & SecCol & "]) as [SumOf_" & SecCol & "],Round(Sum([" & PriCol & "]) - Sum([" & SecCol & "]),0) as Diff FROM [" & gReFirstFld & "] Group By " & gReGroupBy & " Having Round((Sum([" & PriCol & "]) - Sum([" & SecCol & "])),0) <> 0"
                    ' The summary branch uses its own form variables; both forms work from the cDs
                    ' that the server binding fills.
                    Dim x_S As New FrmNavigate
                    Dim y_S As FrmNavigate = x_S
                    If Server_Connection.FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            GlobalVariable1.EndProgressBar()
                            MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            If resultform = False Then

                                y_S.ExportToExcel()
                            Else
                                y_S.ShowDialog()
                                y_S.Dispose()
                            End If

                        End If
                    Else
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    y_S = Nothing
                End If
            Catch as1 As Exception
                GlobalVariable1.EndProgressBar()
            End Try
        Catch as1 As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Server mode, one table. Null keys are matched with "is Null", and rows with a null first
    ''' column are skipped.
    ''' </summary>
    Private Sub ValidateSingleSheets_sCAAT()
        Try
            resultform = False
            DetailsOrSummary = ""
            Dim ShtName As String = Nothing
            ShtName = cb_PrimarySht.SelectedItem.ToString

            ' The progress bar starts inside the outer Try, after the primary name has been read.
            StartPrB()
            If rb_Details.Checked = True And rb_Summary.Checked = True Then
                resultform = False
            Else
                resultform = True
            End If
            Dim GrpBy As String = Nothing

            gRESelFld_ToDis.Clear()
            Dim SelFieldstoDisplay As String = Nothing
            For I As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(I))
                SelFieldstoDisplay = SelFieldstoDisplay & "[" & lstSelFldsToDisplay.CheckedItems.Item(I).ToString() & "],"
            Next
            SelFieldstoDisplay = SelFieldstoDisplay.TrimEnd(",")

            ' Shared mode flag for a one-table server run.
            SinglsheetOrMultipleSheet = "Single"

            gReGroupBy = Nothing
            Dim grpCondition As String = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim SelFields As String = Nothing
                For o As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    SelFields = SelFields & "[" & lstGrpSelFlds.CheckedItems(o).ToString & "],"
                    grpCondition = ("Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(o).ToString & "]))) = '") & CelValue1 & "' And"

                Next
                gReGroupBy = SelFields.TrimEnd(",")
            End If
            Try
                Dim PriCol As String = Nothing
                PriCol = cb_PriCol.SelectedItem.ToString
                Dim SecCol As String = Nothing
                SecCol = cb_SecCol.SelectedItem.ToString
                ' The primary table name is used as is, inside brackets, in both the totals and
                ' the detail queries.
                gReFirstFld = ShtName
                gReActualcond = Nothing
                GFName = "ValidateTotals"
                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    gReSecFld = PriCol
                    gReMinVal = SecCol
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"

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


                    If eCTemp = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateTotals"
                        AddTo_TemplateLog(1)
                        Exit Sub
                    End If

                    ' Same totals query, with the plain table name as the source.
                    gREQryStr = "SELECT " & gReGroupBy & ",Sum([" & PriCol & "]) as [SumOf_" & PriCol & "],Sum([" & SecCol & "]) as [SumOf_" & SecCol & "],Round(Sum([" & PriCol & "]) - Sum([" & SecCol & "]),0) as Diff FROM [" & gReFirstFld & "] Group By " & gReGroupBy & " Having Round((Sum([" & PriCol & "]) - Sum([" & SecCol & "])),0) <> 0"

                    Dim x As New FrmNavigate
                    Dim y As FrmNavigate = x
                    ' cDs is read as the totals result once this call returns True.
                    If Server_Connection.FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            GlobalVariable1.EndProgressBar()
                            MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            Try
                                x.DataGridView1.DataSource = cDs.Tables(0)
                                DrillDataSet = New DataSet()
                                Dim oleCmd As SqlCommand = Nothing
                                Dim oleAdp As SqlDataAdapter = Nothing
                                Dim ds As DataSet = New DataSet
                                ' One connection serves every group's detail query. It is closed
                                ' after the loop.
                                Dim oleConn As New SqlConnection(Server_Connection.Svr_ConnectionString)
                                oleConn.Open()
                                Dim SelValue As String = Nothing
                                For I As Integer = 0 To x.DataGridView1.Rows.Count - 1
                                    Dim SQLStrMain As String = Nothing
                                    CelValue = x.DataGridView1.Rows(I).Cells(0).Value
                                    ' Summary rows whose first column is DBNull get no detail
                                    ' query and add no rows to the result.
                                    If CelValue Is System.DBNull.Value = True Then
                                        Continue For
                                    End If

                                    Dim Sqlstr As String = Nothing
                                    Dim SqlParams As New List(Of SqlParameter)
                                    Try
                                        For iCondition As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                            ' A DBNull key gets "is Null" and no parameter,
                                            ' because "= NULL" never matches in SQL Server.
                                            ' Parameter numbering stays in step because Count only
                                            ' grows on Add.
                                            If x.DataGridView1.Rows(I).Cells(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString).Value Is System.DBNull.Value = True Then
                                                Dim groupByValue As String = lstGrpSelFlds.CheckedItems.Item(iCondition).ToString
                                                If gCFStr.Contains(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString) Then
                                                    ' Only gCFStr and gCFNum fields get a clause. A date
                                                    ' group field, or any field in neither list, adds no
                                                    ' condition for that group.
                                                    Sqlstr = Sqlstr & "[" & groupByValue & "] is Null  " & " And "
                                                ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString) Then
                                                    Sqlstr = Sqlstr & "[" & groupByValue & "]  is Null  " & " And "
                                                End If
                                            Else
                                                ' The cell is known not to be DBNull here, so the
                                                ' String assignment turns its value into text, such
                                                ' as 42 into "42". SQL Server converts that text
                                                ' parameter when the column is numeric.
                                                SelValue = x.DataGridView1.Rows(I).Cells(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString).Value
                                                Dim groupByValue As String = lstGrpSelFlds.CheckedItems.Item(iCondition).ToString
                                                If gCFStr.Contains(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString) Then
                                                    Sqlstr = Sqlstr & "[" & groupByValue & "] = @p" & SqlParams.Count & " And "
                                                    SqlParams.Add(New SqlParameter("@p" & SqlParams.Count, If(SelValue, "")))
                                                ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString) Then
                                                    Sqlstr = Sqlstr & "[" & groupByValue & "]  = @p" & SqlParams.Count & " And "
                                                    SqlParams.Add(New SqlParameter("@p" & SqlParams.Count, If(SelValue, "")))
                                                End If
                                            End If

                                        Next
                                    Catch
                                    End Try
                                    ' Same trim as the workbook paths. Here clauses end in a
                                    ' parameter number or in "is Null", so "[Region] is Null   And
                                    ' " becomes "[Region] is Null" and "@p3 And " becomes "@p3".
                                    ' Digits and a final "l" are not trimmed.
                                    Sqlstr = Sqlstr.TrimEnd(" ")
                                    Sqlstr = Sqlstr.TrimEnd("d")
                                    Sqlstr = Sqlstr.TrimEnd("n")
                                    Sqlstr = Sqlstr.TrimEnd("A")
                                    Sqlstr = Sqlstr.TrimEnd(" ")

                                    If rb_Details.Checked = True Then
                                        ' Example: a null Region key with Branch "North" gives
                                        ' "WHERE [Branch] = @p0 And [Region] is Null", with only
                                        ' @p0 bound.
                                        SQLStrMain = "Select " & SelFieldstoDisplay & " From [" & gReFirstFld & "] WHERE " & Sqlstr & ""
                                    ElseIf rb_Summary.Checked = True Then
                                    End If
                                    Try
                                        ds = New DataSet
                                        oleCmd = New SqlCommand(SQLStrMain, oleConn)
                                        With oleCmd
                                            .CommandType = CommandType.Text
                                            .CommandTimeout = 300
                                        End With
                                        AssignParameters_SQL(oleCmd, SqlParams.ToArray())
                                        oleAdp = New SqlDataAdapter(oleCmd)
                                        oleAdp.Fill(ds)
                                        oleCmd.Cancel()
                                        If IsNothing(DrillDataSet) Then
                                            DrillDataSet = ds
                                        Else
                                            DrillDataSet.Merge(ds)
                                        End If
                                    Catch as1 As Exception
                                    End Try
                                Next
                                oleConn.Close()
                                x.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                cDs = New DataSet
                                cDs = DrillDataSet
                                ' The progress bar closes before the result dialog opens, so it is
                                ' not left showing while the user works with the results.
                                GlobalVariable1.EndProgressBar()
                                If resultform = False Then
                                    If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                        x.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    End If
                                    y.ExportToExcel()
                                Else
                                    y.ShowDialog()
                                    y.Dispose()
                                End If

                            Catch as1 As Exception
                            End Try
                        End If
                    Else
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    y = Nothing
                Else
                    ' Summary mode passes the totals rows straight to the result form without
                    ' detail queries.
                    DetailsOrSummary = "Summary"
                    gReSecFld = PriCol
                    gReMinVal = SecCol
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"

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


                    If eCTemp = "Yes" Or Server_Connection.Svr_sCAAT_Work_In_Background Then
                        gReReRunStatus = False
                        temp_GFunName = "ValidateTotals"
                        AddTo_TemplateLog(1)
                        Exit Sub
                    End If

                    gREQryStr = "SELECT " & gReGroupBy & ",Sum([" & PriCol & "]) as [SumOf_" & PriCol & "],Sum([" & SecCol & "]) as [SumOf_" & SecCol & "],Round(Sum([" & PriCol & "]) - Sum([" & SecCol & "]),0) as Diff FROM [" & gReFirstFld & "] Group By " & gReGroupBy & " Having Round((Sum([" & PriCol & "]) - Sum([" & SecCol & "])),0) <> 0"
                    Dim x_S As New FrmNavigate
                    Dim y_S As FrmNavigate = x_S
                    If Server_Connection.FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            GlobalVariable1.EndProgressBar()
                            MessageBox.Show("No Records Found", "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            If resultform = False Then

                                y_S.ExportToExcel()
                            Else
                                y_S.ShowDialog()
                                y_S.Dispose()
                            End If

                        End If
                    Else
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & WINCER_Err_Msg, "sCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    y_S = Nothing
                End If
            Catch as1 As Exception
                GlobalVariable1.EndProgressBar()
            End Try
        Catch as1 As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Adds parameters as given. SqlClient matches them by name, so their order does not change the
    ''' result.
    ''' </summary>
    Private Shared Sub AssignParameters_SQL(cmd As SqlCommand, cmdParameters() As SqlParameter)

        If cmdParameters Is Nothing Then Return
        For Each parm As SqlParameter In cmdParameters
            cmd.Parameters.Add(parm)
        Next
    End Sub
    ''' <summary>
    ''' Opens the help topic from the help file that matches the current mode; errors are ignored.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If Server_Connection.Svr_sCAAT_Active = True Then
            Help.ShowHelp(Me, sCAAT_gReHelpFile, HelpNavigator.Topic, "TotalsValidate.html")
        ElseIf Server_Connection.Svr_sCAAT_Active = False Then
            Try
                If eCAAT_BI_SelectState Then
                    ' The help file follows the edition flag. Every branch opens the same topic
                    ' name.
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "TotalsValidate.html")
                ElseIf eCAAT_Pro_SelectState Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "TotalsValidate.html")
                Else
                    Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "TotalsValidate.html")

                End If
            Catch as1 As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows the tip form modally. Using disposes it when it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using TipofDayForm As New Frm_TipOftheDay
            TipofDayForm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Batch run. It repeats the input checks of btn_Validate_Click, then for each listed workbook
    ''' and each listed sheet in that workbook calls a batch routine, passing the sheet through
    ''' tabname. The selections made in this dialog apply to every sheet.
    ''' </summary>
    Private Sub eLambda_ValidateTotals_Function()

        ErrorProvider1.Clear()
        If rb_SingleSheet.Checked = True Then
            If cb_PriCol.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_PriCol, "Select the Primary to validate.")
                Exit Sub
            End If
            If cb_SecCol.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecCol, "Select the Secondary to validate.")
                Exit Sub
            End If
            If lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If lstGrpSelFlds.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the group by fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If


            ' Runs the same choices over each workbook named in eLambda_WorkbookNames. If a window
            ' cannot be activated, that workbook is skipped.
            For iWbooks As Integer = 0 To eLambda_WorkbookNames.Count - 1
                ' The workbook name is used as the index into Windows, so it has to match a window
                ' caption of the open workbook.
                Dim Tmp_Workbook = eLambda_WorkbookNames(iWbooks).ToString()
                Try
                    Globals.ThisAddIn.Application.Windows(If(Tmp_Workbook, "")).Activate()
                Catch as1 As Exception
                    Continue For
                End Try
                ' s is refreshed for each workbook because the ACE connections open the file at
                ' this path.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName


                ' Sheet names of the active workbook, used below to skip listed sheets it does not
                ' contain.
                Dim strArray As ArrayList = New ArrayList()
                'Adding all worksheets added to the workbook
                Try
                    ' Each sheet name is read by late binding from the COM worksheet object. A
                    ' failure keeps the names read so far.
                    For Each eSheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        strArray.Add(eSheet.Name)
                    Next
                Catch as1 As Exception
                End Try

                ' ArrayList.Contains compares with case, so a sheet listed with different letter
                ' case is skipped.
                For iSheet As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim eWorksheet As String = eLambda_WorksheetNames(iSheet).ToString()
                    'Checking if worksheet still exists
                    If strArray.Contains(eWorksheet) Then
                        ' A status message naming the sheet is shown while its results are
                        ' produced.
                        WINCER_PF.processThread.Show("Loading " & Chr(34) & eWorksheet & Chr(34) & " Results...Please Wait")
                        ' tabname is a shared value with the "$" suffix. The batch routine strips
                        ' the last character to get the sheet name back, so "Sales" becomes
                        ' "Sales$" here and "Sales" again there.
                        tabname = eWorksheet & "$"
                        ' The primary and secondary columns, display fields and group fields
                        ' chosen in this dialog are reused for every sheet, so each listed sheet
                        ' needs columns with those names.
                        elambda_ValidateSingleSheets()
                    End If
                    ' EndProgressBar and Save run for every listed sheet, whether or not it was
                    ' processed. The workbook is saved once more after its last sheet.
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()

                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            Next

        ElseIf rb_MultipleSheets.Checked = True Then
            If cb_SecSht.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecSht, "Select the Secondary to validate.")
                Exit Sub
            End If
            If cb_PriCol.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_PriCol, "Select the Primary to validate.")
                Exit Sub
            End If
            If cb_SecCol.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SecCol, "Select the Secondary to validate.")
                Exit Sub
            End If
            If lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If lstGrpSelFlds.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the group by fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Same per-workbook loop as the single-sheet batch, calling the multiple-sheet routine
            ' for each sheet found.
            For iWbooks As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim Tmp_Workbook = eLambda_WorkbookNames(iWbooks).ToString()
                Try
                    Globals.ThisAddIn.Application.Windows(If(Tmp_Workbook, "")).Activate()
                Catch as1 As Exception
                    Continue For
                End Try
                ' The path is refreshed per workbook because the batch routine reads it before
                ' opening ACE on that file.
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName


                Dim strArray As ArrayList = New ArrayList()
                'Adding all worksheets added to the workbook
                Try
                    For Each eSheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        strArray.Add(eSheet.Name)
                    Next
                Catch as1 As Exception
                End Try

                ' Sheets are taken in the order of eLambda_WorksheetNames, and a listed sheet
                ' missing from this workbook is passed over.
                For iSheet As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim eWorksheet As String = eLambda_WorksheetNames(iSheet).ToString()
                    'Checking if worksheet still exists
                    If strArray.Contains(eWorksheet) Then
                        WINCER_PF.processThread.Show("Loading " & Chr(34) & eWorksheet & Chr(34) & " Results...Please Wait")
                        tabname = eWorksheet & "$"

                        ' The multiple-sheet batch routine reads NumField from the one secondary
                        ' sheet chosen in this dialog, so every listed sheet is matched with that
                        ' sheet's numeric field names.
                        elambda_ValidateMultipleSheets()
                    End If
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()

            Next

        End If
        ' Excel alerts and screen updating were turned off at load; they are restored once every
        ' workbook is done.
        EndProgressBar()
        ' The dialog closes only after every workbook has been processed.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub
    ''' <summary>
    ''' Batch form of ValidateSingleSheets. Same queries, but results are always exported to Excel
    ''' and never shown in a dialog.
    ''' </summary>
    Private Sub elambda_ValidateSingleSheets()
        ' The progress bar starts before the Try and is ended at the last line of the method as
        ' well as in the Catch.
        STartProgressBar()
        Try
            resultform = False
            DetailsOrSummary = ""
            Dim ShtName As String = Nothing
            ' Example: tabname "Sales$" gives ShtName "Sales", and gReFirstFld below adds the "$"
            ' back for ACE.
            ShtName = tabname.Substring(0, tabname.Length - 1)
            ' resultform is set as in ValidateSingleSheets, but this routine exports whichever
            ' value it gets.
            If rb_Details.Checked = True And rb_Summary.Checked = True Then
                resultform = False
            Else
                resultform = True
            End If
            Dim GrpBy As String = Nothing

            gRESelFld_ToDis.Clear()
            Dim SelFieldstoDisplay As String = Nothing
            For I As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(I))
                SelFieldstoDisplay = SelFieldstoDisplay & "[" & lstSelFldsToDisplay.CheckedItems.Item(I).ToString() & "],"
            Next
            SelFieldstoDisplay = SelFieldstoDisplay.TrimEnd(",")

            SinglsheetOrMultipleSheet = "Single"

            gReGroupBy = Nothing
            Dim grpCondition As String = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim SelFields As String = Nothing
                For o As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    SelFields = SelFields & "[" & lstGrpSelFlds.CheckedItems(o).ToString & "],"
                    grpCondition = ("Cstr(IIf(IsNull([" & lstGrpSelFlds.CheckedItems(o).ToString & "]))) = '") & CelValue1 & "' And"

                Next
                gReGroupBy = SelFields.TrimEnd(",")
            End If
            Try
                Dim PriCol As String = Nothing
                PriCol = cb_PriCol.SelectedItem.ToString
                Dim SecCol As String = Nothing
                SecCol = cb_SecCol.SelectedItem.ToString
                gReFirstFld = ShtName & "$"
                gReActualcond = Nothing
                GFName = "ValidateTotals"
                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    gReSecFld = PriCol
                    gReMinVal = SecCol
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"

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
                        gReReRunStatus = False
                        temp_GFunName = "ValidateTotals"
                        AddTo_TemplateLog(1)
                        Exit Sub
                    End If

                    gREQryStr = "SELECT " & gReGroupBy & ",Sum([" & PriCol & "]) as [SumOf_" & PriCol & "],Sum([" & SecCol & "]) as [SumOf_" & SecCol & "],Round(Sum([" & PriCol & "]) - Sum([" & SecCol & "]),0) as Diff FROM [" & gReFirstFld & "] Group By " & gReGroupBy & " Having Round((Sum([" & PriCol & "]) - Sum([" & SecCol & "])),0) <> 0"
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    ' Unlike ValidateSingleSheets, the result forms are created only after the
                    ' template check.
                    Dim x As New FrmNavigate
                    Dim y As FrmNavigate = x
                    If FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            ' In a batch run this message box waits for the user before the next
                            ' sheet is processed.
                            Exit Sub
                        Else
                            Try
                                x.DataGridView1.DataSource = cDs.Tables(0)
                                DrillDataSet = New DataSet()
                                Dim oleCmd As OleDbCommand = Nothing
                                Dim oleAdp As OleDbDataAdapter = Nothing
                                Dim ds As DataSet = New DataSet
                                Using oleConn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    oleConn.Open()
                                    Dim SelValue As String = Nothing
                                    For I As Integer = 0 To x.DataGridView1.Rows.Count - 1
                                        Dim SQLStrMain As String = Nothing
                                        CelValue = x.DataGridView1.Rows(I).Cells(0).Value
                                        Dim Sqlstr As String = Nothing
                                        Dim SqlParams As New List(Of OleDbParameter)
                                        Try
                                            For iCondition As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                                Dim groupByValue As String = Nothing
                                                Try
                                                    ' As in ValidateSingleSheets, a null or missing key
                                                    ' becomes an empty string, which matches null cells
                                                    ' through the IIf clause.
                                                    SelValue = x.DataGridView1.Rows(I).Cells(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString).Value
                                                Catch
                                                    SelValue = ""
                                                End Try
                                                groupByValue = lstGrpSelFlds.CheckedItems.Item(iCondition).ToString
                                                If gCFStr.Contains(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString) Then
                                                    Sqlstr = Sqlstr & "IIf(IsNull([" & groupByValue & "]),'', [" & groupByValue & "]) = ? And "
                                                    SqlParams.Add(New OleDbParameter("@p" & SqlParams.Count, If(SelValue, "")))
                                            ElseIf gCFNum.Contains(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString) OrElse gCFDate.Contains(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString) Then
                                                Sqlstr = Sqlstr & " Cstr(IIf(IsNull([" & groupByValue & "]),'',[" & groupByValue & "])) = ? And "
                                                    SqlParams.Add(New OleDbParameter("@p" & SqlParams.Count, If(SelValue, "")))
                                                End If
                                            Next
                                        Catch
                                        End Try
                                        Dim TBDKeyCon As String = Nothing

                                        ' Removes the trailing " And " exactly as in
                                        ' ValidateSingleSheets; clauses end in "?" before the joiner.
                                        Sqlstr = Sqlstr.TrimEnd(" ")
                                        Sqlstr = Sqlstr.TrimEnd("d")
                                        Sqlstr = Sqlstr.TrimEnd("n")
                                        Sqlstr = Sqlstr.TrimEnd("A")
                                        Sqlstr = Sqlstr.TrimEnd(" ")

                                        If rb_Details.Checked = True Then
                                            SQLStrMain = "Select " & SelFieldstoDisplay & " From [" & gReFirstFld & "] WHERE " & Sqlstr & ""
                                        ElseIf rb_Summary.Checked = True Then
                                        End If
                                        Try
                                            ds = New DataSet
                                            oleCmd = New OleDbCommand(SQLStrMain, oleConn)
                                            With oleCmd
                                                .CommandType = CommandType.Text
                                                .CommandTimeout = 300
                                            End With
                                            AssignParameters(oleCmd, SqlParams.ToArray())
                                            oleAdp = New OleDbDataAdapter(oleCmd)
                                            oleAdp.Fill(ds)
                                            oleCmd.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = ds
                                            Else
                                                DrillDataSet.Merge(ds)
                                            End If
                                        Catch as1 As Exception
                                        End Try
                                    Next
                                    oleConn.Close()
                                End Using
                                x.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                cDs = New DataSet
                                cDs = DrillDataSet
                                If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                    x.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                End If
                                ' Export runs for each sheet with differing groups. The calling
                                ' loop then saves the workbook.
                                y.ExportToExcel()

                            Catch as1 As Exception
                            End Try
                        End If
                    Else
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    y = Nothing
                Else
                    DetailsOrSummary = "Summary"
                    gReSecFld = PriCol
                    gReMinVal = SecCol
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "1"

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
                        gReReRunStatus = False
                        temp_GFunName = "ValidateTotals"
                        AddTo_TemplateLog(1)
                        Exit Sub
                    End If

                    gREQryStr = "SELECT " & gReGroupBy & ",Sum([" & PriCol & "]) as [SumOf_" & PriCol & "],Sum([" & SecCol & "]) as [SumOf_" & SecCol & "],Round(Sum([" & PriCol & "]) - Sum([" & SecCol & "]),0) as Diff FROM [" & gReFirstFld & "] Group By " & gReGroupBy & " Having Round((Sum([" & PriCol & "]) - Sum([" & SecCol & "])),0) <> 0"
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim x As New FrmNavigate
                    Dim y As FrmNavigate = x
                    If FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            ' The totals rows in cDs are exported directly, with no dialog shown.
                            y.ExportToExcel()

                        End If
                    Else
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    y = Nothing
                End If
            Catch as1 As Exception
                EndProgressBar()
            End Try
        Catch as1 As Exception
        End Try
        ' Reached after a normal finish and after caught errors. The caller also calls
        ' EndProgressBar after each sheet.
        EndProgressBar()
    End Sub
    ''' <summary>
    ''' Batch form of ValidateMultipleSheets. Same queries, but results are always exported to
    ''' Excel.
    ''' </summary>
    Private Sub elambda_ValidateMultipleSheets()
        ' As in the single-sheet batch routine, the progress bar is started before the Try.
        STartProgressBar()
        Try
            resultform = False
            DetailsOrSummary = ""
            Dim ShtName As String = Nothing
            ' The last character of tabname is taken to be the "$" added by the caller; "Costs$"
            ' gives "Costs".
            ShtName = tabname.Substring(0, tabname.Length - 1)
            If rb_Details.Checked = True And rb_Summary.Checked = True Then
                resultform = False
            Else
                resultform = True
            End If
            Dim GrpBy As String = Nothing

            gRESelFld_ToDis.Clear()
            Dim SelFieldstoDisplay As String = Nothing
            For I As Integer = 0 To lstSelFldsToDisplay.CheckedItems.Count - 1
                gRESelFld_ToDis.Add(lstSelFldsToDisplay.CheckedItems.Item(I))
                SelFieldstoDisplay = SelFieldstoDisplay & "[" & lstSelFldsToDisplay.CheckedItems.Item(I).ToString() & "],"
            Next
            SelFieldstoDisplay = SelFieldstoDisplay.TrimEnd(",")

            ' Marks the run as two-sheet in the shared state, although every query reads only the
            ' sheet named by tabname.
            SinglsheetOrMultipleSheet = "Multiple"

            gReGroupBy = Nothing
            Dim grpCondition As String = Nothing
            If lstGrpSelFlds.CheckedItems.Count > 0 Then
                Dim SelFields As String = Nothing
                For o As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                    SelFields = SelFields & "[" & lstGrpSelFlds.CheckedItems(o).ToString & "],"

                Next
                gReGroupBy = SelFields.TrimEnd(",")
            End If
            Try
                Dim PriCol As String = Nothing
                PriCol = cb_PriCol.SelectedItem.ToString
                Dim SecCol As String = Nothing
                SecCol = cb_SecCol.SelectedItem.ToString
                gReFirstFld = ShtName & "$"
                gReActualcond = Nothing
                GFName = "ValidateTotals"
                If rb_Details.Checked = True Then
                    DetailsOrSummary = "Details"
                    gReSecFld = PriCol
                    gReMinVal = SecCol
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"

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
                        gReReRunStatus = False
                        temp_GFunName = "ValidateTotals"
                        AddTo_TemplateLog(1)
                        Exit Sub
                    End If

                    gREQryStr = "SELECT " & gReGroupBy & ",Sum([" & PriCol & "]) as [SumOf_" & PriCol & "],Sum([" & SecCol & "]) as [SumOf_" & SecCol & "],Round(Sum([" & PriCol & "]) - Sum([" & SecCol & "]),0) as Diff FROM [" & gReFirstFld & "] Group By " & gReGroupBy & " Having Round((Sum([" & PriCol & "]) - Sum([" & SecCol & "])),0) <> 0"
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName

                    Dim x As New FrmNavigate
                    Dim y As FrmNavigate = x
                    If FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            Try
                                x.DataGridView1.DataSource = cDs.Tables(0)
                                DrillDataSet = New DataSet()
                                Dim oleCmd As OleDbCommand = Nothing
                                Dim oleAdp As OleDbDataAdapter = Nothing
                                Dim ds As DataSet = New DataSet
                                Using oleConn As New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                                    oleConn.Open()
                                    Dim SelValue As String = Nothing
                                    For I As Integer = 0 To x.DataGridView1.Rows.Count - 1
                                        Dim SQLStrMain As String = Nothing
                                        CelValue = x.DataGridView1.Rows(I).Cells(0).Value
                                        Dim Sqlstr As String = Nothing
                                        Dim SqlParams As New List(Of OleDbParameter)
                                        Try
                                            For iCondition As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                                            Try
                                                SelValue = x.DataGridView1.Rows(I).Cells(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString).Value
                                            Catch
                                                SelValue = ""
                                            End Try
                                                Dim groupByValue As String = lstGrpSelFlds.CheckedItems.Item(iCondition).ToString
                                                ' NumField comes from the secondary sheet chosen in
                                                ' the dialog, not from the sheet being processed, so
                                                ' the text-or-numeric choice is the same for every
                                                ' listed sheet.
                                                If NumField.Contains(lstGrpSelFlds.CheckedItems.Item(iCondition).ToString) Then
                                                Sqlstr = Sqlstr & " Cstr(IIf(IsNull([" & groupByValue & "]),'',[" & groupByValue & "])) = ? And "
                                                    SqlParams.Add(New OleDbParameter("@p" & SqlParams.Count, If(SelValue, "")))

                                                Else
                                                    ' Fields not in NumField are compared as stored,
                                                    ' with null mapped to '' to match the empty-string
                                                    ' parameter.
                                                    Sqlstr = Sqlstr & "IIf(IsNull([" & groupByValue & "]),'', [" & groupByValue & "]) = ? And "
                                                    SqlParams.Add(New OleDbParameter("@p" & SqlParams.Count, If(SelValue, "")))

                                                End If

                                            Next
                                        Catch
                                        End Try
                                        ' Removes the trailing " And " exactly as in
                                        ' ValidateMultipleSheets; clauses end in "?" before the
                                        ' joiner.
                                        Sqlstr = Sqlstr.TrimEnd(" ")
                                        Sqlstr = Sqlstr.TrimEnd("d")
                                        Sqlstr = Sqlstr.TrimEnd("n")
                                        Sqlstr = Sqlstr.TrimEnd("A")
                                        Sqlstr = Sqlstr.TrimEnd(" ")

                                        If rb_Details.Checked = True Then
                                            SQLStrMain = "Select " & SelFieldstoDisplay & " From [" & gReFirstFld & "] WHERE " & Sqlstr & ""
                                        ElseIf rb_Summary.Checked = True Then
                                        End If
                                        Try
                                            ds = New DataSet
                                            oleCmd = New OleDbCommand(SQLStrMain, oleConn)
                                            With oleCmd
                                                .CommandType = CommandType.Text
                                                .CommandTimeout = 300
                                            End With
                                            AssignParameters(oleCmd, SqlParams.ToArray())
                                            oleAdp = New OleDbDataAdapter(oleCmd)
                                            oleAdp.Fill(ds)
                                            oleCmd.Cancel()
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = ds
                                            Else
                                                DrillDataSet.Merge(ds)
                                            End If
                                        Catch as1 As Exception
                                        End Try
                                    Next
                                    oleConn.Close()
                                End Using
                                x.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                cDs = New DataSet
                                cDs = DrillDataSet
                                If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                    x.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                End If
                                ' The merged detail rows are exported without showing the dialog.
                                y.ExportToExcel()
                            Catch as1 As Exception
                            End Try
                        End If
                    Else
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    y = Nothing
                Else
                    DetailsOrSummary = "Summary"
                    gReSecFld = PriCol
                    gReMinVal = SecCol
                    gRePeriodType = DetailsOrSummary
                    gReRngTo = "2"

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
                        gReReRunStatus = False
                        temp_GFunName = "ValidateTotals"
                        AddTo_TemplateLog(1)
                        Exit Sub
                    End If

                    gREQryStr = "SELECT " & gReGroupBy & ",Sum([" & PriCol & "]) as [SumOf_" & PriCol & "],Sum([" & SecCol & "]) as [SumOf_" & SecCol & "],Round(Sum([" & PriCol & "]) - Sum([" & SecCol & "]),0) as Diff FROM [" & gReFirstFld & "] Group By " & gReGroupBy & " Having Round((Sum([" & PriCol & "]) - Sum([" & SecCol & "])),0) <> 0"
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim x As New FrmNavigate
                    Dim y As FrmNavigate = x
                    If FrmResultsEarlyBinding() = True Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        Else
                            ' Summary rows go straight to the export.
                            y.ExportToExcel()

                        End If
                    Else
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        MessageBox.Show("Error in Result Binding" & ControlChars.NewLine & WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    y = Nothing
                End If
            Catch as1 As Exception
                GlobalVariable1.EndProgressBar()
            End Try
        Catch as1 As Exception
        End Try
        ' Ends the progress bar after a normal finish or a caught error. The Exit Sub paths above
        ' skip this line.
        GlobalVariable1.EndProgressBar()
    End Sub

End Class

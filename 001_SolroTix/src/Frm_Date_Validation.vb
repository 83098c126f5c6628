' Lets the user pick a primary and a secondary date column of the active Excel sheet and check the
' secondary dates against the primary ones. Loading fills the column lists from the shared gCFDate
' and gCFAllFields lists. Picking a column queries its minimum and maximum through OLE DB to
' preset the date pickers. The validate button builds SQL over the sheet and places it in
' gREQryStr. After FrmResultsEarlyBinding returns True it reads distinct dates from cDs, fetches
' each date's full rows into DrillDataSet, then either shows them in a FrmNavigate dialog or
' pastes them into a new worksheet. With Option Compare Text, string comparisons such as the
' primary/secondary name check ignore case, so "Date" and "DATE" count as equal.
Option Compare Text
Imports System.Data.OleDb
Public Class Frm_Date_Validation
    'Date : 09-Jun-2016
    'Code Source : Date_validation.vba
    Dim DateField As New List(Of String), OrderFields As New List(Of String)
    ''' <summary>
    ''' Holds the column-schema rows for the chosen secondary sheet. The secondary-sheet handler
    ''' clears it first and then replaces it with the result of GetOleDbSchemaTable.
    ''' </summary>
    Dim Schemadt As New DataTable
    ''' <summary>
    ''' Only the secondary-sheet handler uses this class-level connection. The other handlers and
    ''' Validate_Old declare local connections with the same name that shadow it.
    ''' </summary>
    Dim oleConn As OleDb.OleDbConnection
    ''' <summary>
    ''' pathname is set to the active workbook's full path and serves as the data source of the
    ''' schema query. RowCount receives the used range's row count, implicitly converted to text.
    ''' </summary>
    Dim pathname As String = Nothing, RowCount As String = Nothing
    Dim Condition As String = Nothing

    ''' <summary>
    ''' Stylizes the form, then fills the primary date-column combo and the display-field list. If
    ''' either shared list is empty, it shows a message, disposes the form and returns before any
    ''' list is filled.
    ''' </summary>
    Private Sub Frm_Date_Validation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Call Stylize(Me)
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Dispose inside Load tears the form down before it is shown. DoEvents lets
                ' pending window messages run before the handler returns.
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

            Dim l1, l2 As Integer
            For l1 = 0 To gCFDate.Count - 1
                cb_singleShtPriDateCol.Items.Add(gCFDate.Item(l1))
            Next l1
            ' Setting SelectedIndex raises cb_singleShtPriDateCol's SelectedIndexChanged. That
            ' handler runs the min/max queries and builds the secondary list before the field list
            ' below is filled.
            cb_singleShtPriDateCol.SelectedIndex = 0

            lstSelFldsToDisplay.Items.Clear()
            For l2 = 0 To gCFAllFields.Count - 1
                lstSelFldsToDisplay.Items.Add(gCFAllFields.Item(l2))
            Next l2
        Catch ex As Exception

        End Try

        Try
            ' The selection address comes back in absolute form; removing "$" turns "$A$1" into
            ' "A1".
            Dim sheetname As String = Globals.ThisAddIn.Application.Selection.Address
            sheetname = sheetname.Replace("$", "")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows only the single-sheet group; the multiple-sheet radio handler does the reverse.
    ''' </summary>
    Private Sub rb_SingleSheet_CheckedChanged(sender As Object, e As EventArgs) Handles rb_SingleSheet.CheckedChanged
        If rb_SingleSheet.Checked = True Then
            Grp_SingleWorksht.Visible = True
            grp_MultipleSheets.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Switching to multiple sheets fills the primary combo with just the active sheet and the
    ''' secondary combo with every worksheet in the workbook, the active one included. Screen
    ''' updating and alerts stay off until btn_Close turns them back on.
    ''' </summary>
    Private Sub rb_MultipleSheets_CheckedChanged(sender As Object, e As EventArgs) Handles rb_MultipleSheets.CheckedChanged
        If rb_MultipleSheets.Checked = True Then
            Grp_SingleWorksht.Visible = False
            grp_MultipleSheets.Visible = True

            'Multiple Worksheet
            Try
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                ShtName = Globals.ThisAddIn.Application.ActiveSheet.Name

                cb_MulSht_PrimarySht.Items.Clear()
                cb_MulSht_SecSht.Items.Clear()
                cb_MulSht_PrimarySht.Items.Add(ShtName)
                ' Selecting index 0 here, and again at the secondary combo below, fires their
                ' SelectedIndexChanged handlers. Those load the date-column lists for the selected
                ' sheets.
                cb_MulSht_PrimarySht.SelectedIndex = 0

                For Each ws As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    cb_MulSht_SecSht.Items.Add(ws.Name)
                Next
                cb_MulSht_SecSht.SelectedIndex = 0

                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
            Catch ex As Exception
                EndProgressBar()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Runs two aggregate queries on the chosen primary column to preset the From/To pickers with
    ''' its earliest and latest values. It then rebuilds the secondary list from gCFDate minus the
    ''' chosen column.
    ''' </summary>
    Private Sub cb_singleShtDateCol_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_singleShtPriDateCol.SelectedIndexChanged
        'Set the Minimum and Maximum DateTime Range as Primary Column
        Dim oleConn As OleDb.OleDbConnection = Nothing
        Try
            Dim minDate As String = ""
            Dim maxDate As String = ""

            Dim qrystring As String = Nothing
            Dim SelectedField As String = ""
            SelectedField = cb_singleShtPriDateCol.SelectedItem.ToString
            ' tabname and the column name are spliced into the SQL inside brackets, so names
            ' containing spaces still work.
            qrystring = "Select min([" & SelectedField & "]) From [" & tabname & "]"
            ' In demo mode the query runs against a fixed Access database; otherwise it runs
            ' against the workbook file through the ACE Excel driver, with HDR=YES so that row 1
            ' supplies the column names.
            If gREeCAATDemo = True Then
                oleConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=" & "" & ";")
            Else
                oleConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If

            oleConn.Open()
            Dim cmd As OleDbCommand = New System.Data.OleDb.OleDbCommand(qrystring, oleConn)
            cmd.CommandType = CommandType.Text
            Dim reader As OleDb.OleDbDataReader = cmd.ExecuteReader
            ' An aggregate without GROUP BY returns exactly one row, so resultqry ends up holding
            ' that single value. If the column has no values, the value is DBNull and ToString
            ' yields an empty string.
            While reader.Read
                resultqry = reader.Item(0).ToString
            End While
            reader.Close()
            minDate = resultqry.ToString

            Dim maxqrystring As String = Nothing
            maxqrystring = "Select max([" & SelectedField & "]) From [" & tabname & "]"
            Dim mycmd As OleDbCommand = New System.Data.OleDb.OleDbCommand(maxqrystring, oleConn)
            mycmd.CommandType = CommandType.Text
            Dim mrd As OleDb.OleDbDataReader = mycmd.ExecuteReader
            While mrd.Read
                resultqry = mrd.Item(0).ToString
            End While
            mrd.Close()
            maxDate = resultqry.ToString

            oleConn.Close()

            ' Assigning Text makes the picker parse the string. The validation queries later read
            ' the pickers' Value, not these strings.
            dtp_SingleShtPriFrom.Text = minDate
            dtp_SingleShtPriTo.Text = maxDate
        Catch ex As Exception

        Finally
            ' The Finally closes the connection even when a query or the picker assignment throws.
            ' The exception itself is swallowed.
            If oleConn IsNot Nothing Then oleConn.Close()
        End Try

        ' This block sits outside the Try, so the secondary list is rebuilt even when the min/max
        ' queries fail.
        cb_SingleShtSecDateCol.Items.Clear()
        For l As Integer = 0 To gCFDate.Count - 1
            ' Under Option Compare Text this inequality ignores case, so a column differing from
            ' the primary only in letter case is also left out.
            If gCFDate.Item(l) <> cb_singleShtPriDateCol.SelectedItem.ToString Then
                cb_SingleShtSecDateCol.Items.Add(gCFDate.Item(l))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirrors the primary handler for the secondary column and fills the secondary From/To
    ''' pickers. The validation below reads only the primary pickers, so these values do not enter
    ''' its queries.
    ''' </summary>
    Private Sub cb_SingleShtSecDateCol_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_SingleShtSecDateCol.SelectedIndexChanged
        'Set the Minimum and Maximum DateTime Range as Secondary Column
        Try
            Dim minDate As String = ""
            Dim maxDate As String = ""

            Dim qrystring As String = Nothing
            Dim SelectedField As String = ""
            SelectedField = cb_SingleShtSecDateCol.SelectedItem.ToString
            qrystring = "Select min([" & SelectedField & "]) From [" & tabname & "]"

            Dim oleConn As OleDb.OleDbConnection
            If gREeCAATDemo = True Then
                oleConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=" & "" & ";")
            Else
                oleConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If

            oleConn.Open()
            Dim cmd As OleDbCommand = New System.Data.OleDb.OleDbCommand(qrystring, oleConn)
            cmd.CommandType = CommandType.Text
            Dim reader As OleDb.OleDbDataReader = cmd.ExecuteReader
            While reader.Read
                resultqry = reader.Item(0).ToString
            End While
            reader.Close()
            minDate = resultqry.ToString

            Dim maxqrystring As String = Nothing
            maxqrystring = "Select max([" & SelectedField & "]) From [" & tabname & "]"
            Dim mycmd As OleDbCommand = New System.Data.OleDb.OleDbCommand(maxqrystring, oleConn)
            mycmd.CommandType = CommandType.Text
            Dim mrd As OleDb.OleDbDataReader = mycmd.ExecuteReader
            While mrd.Read
                resultqry = mrd.Item(0).ToString
            End While
            mrd.Close()
            maxDate = resultqry.ToString

            oleConn.Close()

            dtp_SingleShtSecFrom.Text = minDate
            dtp_SingleShtSecTo.Text = maxDate
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Whatever primary sheet is chosen, the primary date-column list is refilled from the shared
    ''' gCFDate list, not from that sheet's own columns.
    ''' </summary>
    Private Sub cb_MulSht_PrimarySht_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_MulSht_PrimarySht.SelectedIndexChanged
        Try
            Dim l As Integer
            cb_MulSht_PriDateCol.Items.Clear()
            For l = 0 To gCFDate.Count - 1
                cb_MulSht_PriDateCol.Items.Add(gCFDate.Item(l))
            Next l
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reads the chosen secondary sheet in two ways. Excel automation gives the used range and the
    ''' header texts; the OLE DB schema gives each column's data type. The columns with a qualifying
    ''' type go into cb_MulSht_SecSht_DateCol.
    ''' </summary>
    Private Sub cb_MulSht_SecSht_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_MulSht_SecSht.SelectedIndexChanged
        cb_MulSht_SecSht_DateCol.Items.Clear()
        DateField.Clear()
        OrderFields.Clear()
        Schemadt.Rows.Clear()
        Dim m, l As Object
        Try
            pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            Try
                ' The sheet is looked up by the name shown in the combo, so the combo text must
                ' match an existing worksheet name. This inner Try lets the schema query below
                ' still run if reading through Excel fails.
                RowCount = Globals.ThisAddIn.Application.Worksheets(cb_MulSht_SecSht.SelectedItem.ToString).UsedRange.Rows.Count
                m = Globals.ThisAddIn.Application.Worksheets(cb_MulSht_SecSht.SelectedItem.ToString).UsedRange.Columns.Count

                ' Excel cells are 1-based, so the loop walks columns 1 through the used range's
                ' column count along row 1. Empty header cells are skipped.
                For l = 1 To m Step 1
                    If Globals.ThisAddIn.Application.Worksheets(cb_MulSht_SecSht.SelectedItem.ToString).Cells(1, l).value IsNot Nothing Then
                        Dim GetName As String = Globals.ThisAddIn.Application.Worksheets(cb_MulSht_SecSht.SelectedItem.ToString).Cells(1, l).value
                        ' The ACE Excel driver reports a "." in a header as "#". For example, the
                        ' header "Inv.Date" is stored as "Inv#Date", matching the driver's name
                        ' for that column.
                        GetName = GetName.Replace(".", "#")
                        OrderFields.Add(GetName)
                    End If
                Next
            Catch ex As Exception
            End Try

            oleConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & pathname & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            oleConn.Open()
            ' The restriction array is (catalog, schema, table). The driver names a whole
            ' worksheet as its name plus "$", so only columns of that sheet come back.
            Schemadt = oleConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, cb_MulSht_SecSht.SelectedItem.ToString & "$"})
            Dim x As Object
            ' Code 131 (numeric) is accepted along with the three date codes, so columns holding
            ' numbers are also offered as date columns.
            For i As Integer = 0 To Schemadt.Rows.Count - 1
                x = Schemadt.Rows(i).Item("DATA_TYPE")

                'Check for Data types
                '129	adChar
                '130	adWChar
                '200	adVarChar
                '202	adVarWChar
                '7	    adDate (Only If Excel's cell is stored as DateTime Data Type)
                '133	adDBDate
                '135	adDBTimeStamp
                '131	adNumeric

                If (x = 7 OrElse x = 133 OrElse x = 135) OrElse x = 131 Then
                    'Multiple Rows
                    DateField.Add(Schemadt.Rows(i).Item("COLUMN_NAME").ToString)
                End If
            Next i
            oleConn.Close()

            For k As Integer = 0 To DateField.Count - 1
                cb_MulSht_SecSht_DateCol.Items.Add(DateField.Item(k))
            Next k
        Catch ex As Exception
            EndProgressBar()

        End Try
    End Sub

    ''' <summary>
    ''' Turns screen updating and alerts back on, since the multiple-sheet handler and the
    ''' validation path leave them off, and then closes the form.
    ''' </summary>
    Private Sub btn_Close_Click(sender As Object, e As EventArgs) Handles btn_Close.Click
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
    End Sub

    Private Sub cb_MulSht_SecSht_DateCol_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_MulSht_SecSht_DateCol.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Handles only single-sheet mode. With rb_SingleSheet unchecked, the handler clears the error
    ''' marks and does nothing else. Each checked validation runs as its own query, fetches the
    ''' matching rows, and then either displays or exports them.
    ''' </summary>
    Private Sub btn_Validate_Click(sender As Object, e As EventArgs) Handles btn_Validate.Click
        ErrorProvider1.Clear()
        Dim exportPrimaryOnly As Boolean = False

        If rb_SingleSheet.Checked = True Then
            ' Checks run in order and stop at the first problem: primary column, secondary column,
            ' then at least one validation type.
            If cb_singleShtPriDateCol.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_singleShtPriDateCol, "Select the Primary Date to validate.")
                Exit Sub
            ElseIf cb_SingleShtSecDateCol.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SingleShtSecDateCol, "Select the Secondary Date to validate.")
                Exit Sub
            ElseIf chk_outliers.Checked = False And chk_WithinDate.Checked = False Then
                MessageBox.Show("Select atleast one type of validation to be performed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf chk_outliers.Checked = True And chk_WithinDate.Checked = True Then
                exportPrimaryOnly = False
            Else
                exportPrimaryOnly = True
            End If

            ' Outlier check: finds secondary-column dates that fall outside the primary From/To
            ' pickers' range.
            If chk_outliers.Checked = True Then
                Try
                    Dim SecondaryDate As String = Nothing
                    SecondaryDate = cb_SingleShtSecDateCol.SelectedItem.ToString
                    Dim Minimum_Range As String = Nothing
                    ' Value.ToString renders the picker's date and time in the current culture's
                    ' format, and CDate parses it back inside the query. Value carries a time of
                    ' day, so a secondary value later in the day than the To picker's time counts
                    ' as outside.
                    Minimum_Range = dtp_SingleShtPriFrom.Value.ToString
                    Dim Maximum_Range As String = Nothing
                    Maximum_Range = dtp_SingleShtPriTo.Value.ToString

                    gReFirstFld = Globals.ThisAddIn.Application.ActiveSheet.Name & "$"
                    GFName = "ValidateDate"

                    ' BETWEEN is inclusive, so a value equal to either bound is not listed. Format
                    ' makes DISTINCT group by calendar day, so several rows on the same day give
                    ' one result row.
                    gREQryStr = "SELECT Distinct Format([" & SecondaryDate & "],'dd-MMM-yyyy') as [" & SecondaryDate & "]" &
                    " FROM [" & gReFirstFld & "] WHERE [" & SecondaryDate & "]" &
                    " NOT BETWEEN CDate('" & Minimum_Range & "') AND CDate('" & Maximum_Range & "')"

                    ' s receives the workbook's full path before FrmResultsEarlyBinding is called.
                    ' The result is then read from cDs.Tables(0).
                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim F As New FrmNavigate
                    With F
                        If FrmResultsEarlyBinding() = True Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                F.Dispose()
                                ' Exit Try leaves only this check, so with both options checked,
                                ' an empty outlier result still lets the within-date check
                                ' run.
                                Exit Try
                            Else
                                Try
                                    F.DataGridView1.DataSource = cDs.Tables(0)

                                    'Filter the Indivisual Records
                                    DrillDataSet = New DataSet
                                    Dim command As OleDbCommand = Nothing
                                    Dim adapter As OleDbDataAdapter = Nothing
                                    Dim loadDs As New DataSet
                                    Dim oleConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))

                                    oleConn.Open()
                                    ' For each distinct day in the grid, fetch every sheet row
                                    ' whose secondary column formats to that same day. For
                                    ' example, three distinct days produce three parameterized
                                    ' fetches, and all of them are merged into DrillDataSet.
                                    For i As Integer = 0 To F.DataGridView1.Rows.Count - 1
                                        Dim contentQry As String = Nothing
                                        'Display record in DataGrid for Double-Click Cell
                                        CelValue = F.DataGridView1.Rows(i).Cells(0).Value

                                        ' The OLE DB provider binds "?" placeholders by position,
                                        ' so the name given to the parameter below plays no part
                                        ' in matching.
                                        contentQry = "Select * From [" & gReFirstFld & "] WHERE Format([" & SecondaryDate & "],'dd-MMM-yyyy') = ?"
                                        Try

                                            loadDs = New DataSet

                                            command = New System.Data.OleDb.OleDbCommand(contentQry, oleConn)
                                            command.CommandType = CommandType.Text
                                            command.CommandTimeout = 300
                                            AssignParameters(command, New OleDbParameter() {New OleDbParameter("@CelValue", Convert.ToString(CelValue))})
                                            adapter = New OleDbDataAdapter(command)
                                            adapter.Fill(loadDs)
                                            command.Cancel()

                                            ' DrillDataSet was just replaced with a new DataSet,
                                            ' so the Merge branch runs every time. The first merge
                                            ' creates Tables(0), and later ones append rows to it.
                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = loadDs
                                            Else
                                                DrillDataSet.Merge(loadDs)
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Next i
                                    oleConn.Close()

                                    ' The grid now shows the full drilled rows instead of the
                                    ' distinct dates. If every fetch failed, Tables(0) does not
                                    ' exist, and the outer Catch ends this check silently.
                                    F.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    GlobalVariable1.EndProgressBar()

                                    '******Export Content Section******
                                    If exportPrimaryOnly = False Then
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            F.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If
                                        Dim objWorkSheet As Object
                                        ' Worksheets.Add takes (Before, After, Count, Type);
                                        ' passing the active sheet as After inserts the new sheet
                                        ' right after it. The new sheet then becomes the active
                                        ' sheet.
                                        objWorkSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet, , )

                                        'Renaming the Sheet
                                        Dim ShtName1 As String = GFName
                                        Try
                                            Dim newName As String = Nothing
                                            ' The new sheet gets the name ListOfSheetNames returns
                                            ' for "ValidateDate". When both checks run, each
                                            ' passes that same base name. A failed rename is
                                            ' swallowed, and the sheet keeps Excel's default name.
                                            newName = ListOfSheetNames(ShtName1)
                                            Globals.ThisAddIn.Application.ActiveSheet.Name = newName
                                        Catch ex As Exception
                                        End Try

                                        Try
                                            Globals.ThisAddIn.Application.Cells.Select()
                                            Globals.ThisAddIn.Application.Selection.UnMerge()
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                        Catch ex As Exception
                                        End Try

                                        Dim xlActiveSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                                        Dim misValue As Object = System.Reflection.Missing.Value
                                        Dim xlSheet As Object = xlActiveSheet

                                        ' Row 1 is made bold and receives the grid's header texts.
                                        ' The data itself is pasted starting at A2.
                                        xlSheet.Range("A1", misValue).EntireRow.Font.Bold = True
                                        For c As Integer = 0 To F.DataGridView1.ColumnCount - 1
                                            xlSheet.Cells(1, c + 1).Value = F.DataGridView1.Columns(c).HeaderText
                                        Next c
                                        F.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                                        F.DataGridView1.SelectAll()
                                        ' This local s shadows the shared s used for the
                                        ' connection string. It holds the grid's selected cells as
                                        ' tab-separated Unicode text, without headers.
                                        Dim s As String = TryCast(F.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                                        Clipboard.SetText(s, TextDataFormat.UnicodeText)

                                        ' Selects the block the rows will fill. For example, 5
                                        ' columns and 10 grid rows give "A2:" & ConvertToLetter(5)
                                        ' & "11". The worksheet's Paste with no destination then
                                        ' writes the clipboard into this selection.
                                        xlSheet.Range("A2:" & ConvertToLetter(F.DataGridView1.ColumnCount) & (F.DataGridView1.RowCount + 1), misValue).Select()
                                        ' The thread sleeps five seconds between putting the text
                                        ' on the clipboard and pasting it, blocking the UI for
                                        ' that time.
                                        System.Threading.Thread.Sleep(5000)
                                        xlSheet.Paste()
                                        Clipboard.Clear()

                                        xlSheet = Nothing
                                        ' Releases the COM reference to the sheet after the paste;
                                        ' the form is disposed without ever being shown.
                                        releaseObject1(xlActiveSheet)
                                        F.Dispose()
                                    Else
                                        F.ShowDialog()
                                        F.Dispose()
                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                        Else
                            ' When FrmResultsEarlyBinding fails, alerts and screen updating are
                            ' turned back on before reporting, with WINCER_Err_Msg appended to the
                            ' message.
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "E2Tally-Soft", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                    End With
                Catch ex As Exception
                    EndProgressBar()
                End Try
            End If
            ' Within-date check: runs after the outlier check, even when that check found nothing.
            ' It lists secondary dates that never occur as a primary date in any row of the same
            ' sheet.
            If chk_WithinDate.Checked = True Then
                Try
                    Dim PrimaryDate As String = Nothing
                    PrimaryDate = cb_singleShtPriDateCol.SelectedItem.ToString
                    Dim SecondaryDate As String = Nothing
                    SecondaryDate = cb_SingleShtSecDateCol.SelectedItem.ToString

                    Dim Minimum_Range As String = Nothing
                    Minimum_Range = dtp_SingleShtPriFrom.Value.ToString
                    Dim Maximum_Range As String = Nothing
                    Maximum_Range = dtp_SingleShtPriTo.Value.ToString

                    gReFirstFld = Globals.ThisAddIn.Application.ActiveSheet.Name & "$"
                    GFName = "ValidateDate"

                    ' The sheet is self-joined with a LEFT JOIN on secondary = primary; rows with
                    ' no match have a null m2 primary and are kept. Values are compared in full,
                    ' so a secondary value matches only a primary value with the same date and
                    ' time.
                    gREQryStr = "SELECT DISTINCT Format(m1.[" & SecondaryDate & "],'dd-MMM-yyyy') as [" & SecondaryDate & "]" &
                    " FROM [" & gReFirstFld & "] m1 LEFT JOIN [" & gReFirstFld & "] m2" &
                    " ON (m1.[" & SecondaryDate & "] = m2.[" & PrimaryDate & "])" &
                    " WHERE m2.[" & PrimaryDate & "] IS NULL"

                    s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                    Dim F As New FrmNavigate
                    With F
                        If FrmResultsEarlyBinding() = True Then
                            If cDs.Tables(0).Rows.Count = 0 Then
                                EndProgressBar()
                                MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                F.Dispose()
                                ' Exit Sub is safe here because this is the last check the handler
                                ' runs.
                                Exit Sub
                            Else
                                Try
                                    F.DataGridView1.DataSource = cDs.Tables(0)

                                    'Filter the Indivisual Records
                                    DrillDataSet = New DataSet
                                    Dim command As OleDbCommand = Nothing
                                    Dim adapter As OleDbDataAdapter = Nothing
                                    Dim loadDs As New DataSet
                                    Dim oleConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))

                                    oleConn.Open()
                                    For i As Integer = 0 To F.DataGridView1.Rows.Count - 1
                                        Dim contentQry As String = Nothing
                                        'Display record in DataGrid for Double-Click Cell
                                        CelValue = F.DataGridView1.Rows(i).Cells(0).Value

                                        ' The drill-down filters on the secondary column, the same
                                        ' column that produced the distinct dates. Each listed day
                                        ' therefore returns its own rows.
                                        contentQry = "Select * From [" & gReFirstFld & "] WHERE Format([" & SecondaryDate & "],'dd-MMM-yyyy') = ?"
                                        Try

                                            loadDs = New DataSet

                                            command = New System.Data.OleDb.OleDbCommand(contentQry, oleConn)
                                            command.CommandType = CommandType.Text
                                            command.CommandTimeout = 300
                                            AssignParameters(command, New OleDbParameter() {New OleDbParameter("@CelValue", Convert.ToString(CelValue))})
                                            adapter = New OleDbDataAdapter(command)
                                            adapter.Fill(loadDs)
                                            command.Cancel()

                                            If IsNothing(DrillDataSet) Then
                                                DrillDataSet = loadDs
                                            Else
                                                DrillDataSet.Merge(loadDs)
                                            End If
                                        Catch ex As Exception
                                        End Try
                                    Next i
                                    oleConn.Close()

                                    F.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                    GlobalVariable1.EndProgressBar()

                                    '******Export Content Section******
                                    If exportPrimaryOnly = False Then
                                        ' Export follows the same steps as the outlier check, so
                                        ' both checks produce one new worksheet each when both are
                                        ' selected.
                                        If DrillDataSet.Tables(0).Rows.Count <> 0 Then
                                            F.DataGridView1.DataSource = DrillDataSet.Tables(0)
                                        End If
                                        Dim objWorkSheet As Object
                                        objWorkSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(, Globals.ThisAddIn.Application.ActiveWorkbook.ActiveSheet, , )

                                        'Renaming the Sheet
                                        Dim ShtName1 As String = GFName
                                        Try
                                            Dim newName As String = Nothing
                                            newName = ListOfSheetNames(ShtName1)
                                            Globals.ThisAddIn.Application.ActiveSheet.Name = newName
                                        Catch ex As Exception
                                        End Try

                                        Try
                                            Globals.ThisAddIn.Application.Cells.Select()
                                            Globals.ThisAddIn.Application.Selection.UnMerge()
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Select()
                                        Catch ex As Exception
                                        End Try

                                        Dim xlActiveSheet As Object = Globals.ThisAddIn.Application.ActiveSheet
                                        Dim misValue As Object = System.Reflection.Missing.Value
                                        Dim xlSheet As Object = xlActiveSheet

                                        xlSheet.Range("A1", misValue).EntireRow.Font.Bold = True
                                        For c As Integer = 0 To F.DataGridView1.ColumnCount - 1
                                            xlSheet.Cells(1, c + 1).Value = F.DataGridView1.Columns(c).HeaderText
                                        Next c
                                        F.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
                                        F.DataGridView1.SelectAll()
                                        Dim s As String = TryCast(F.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
                                        Clipboard.SetText(s, TextDataFormat.UnicodeText)

                                        xlSheet.Range("A2:" & ConvertToLetter(F.DataGridView1.ColumnCount) & (F.DataGridView1.RowCount + 1), misValue).Select()
                                        System.Threading.Thread.Sleep(5000)
                                        xlSheet.Paste()
                                        Clipboard.Clear()

                                        xlSheet = Nothing
                                        releaseObject1(xlActiveSheet)
                                        F.Dispose()
                                    Else
                                        F.ShowDialog()
                                        F.Dispose()
                                    End If
                                Catch ex As Exception
                                End Try
                            End If

                        Else
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "E2Tally-Soft", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If

                    End With

                Catch ex As Exception
                    EndProgressBar()
                End Try

            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends each given parameter to the command in array order, which is the order OLE DB binds
    ''' to the "?" placeholders. A Nothing array adds none.
    ''' </summary>
    Private Shared Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters As OleDbParameter())
        If cmdParameters IsNot Nothing Then
            For Each p As OleDbParameter In cmdParameters
                cmd.Parameters.Add(p)
            Next
        End If
    End Sub

    ''' <summary>
    ''' ReleaseComObject lowers the runtime wrapper's reference count on the COM object. Because obj
    ''' is passed ByVal, setting it to Nothing clears only the local copy. GC.Collect runs in the
    ''' Finally whether or not the release threw.
    ''' </summary>
    Private Shared Sub releaseObject1(ByVal obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Runs the outlier query on the primary column against its own From/To range, with no
    ''' secondary column. It then drills each distinct day into full rows and always shows them in
    ''' the FrmNavigate dialog, never exporting.
    ''' </summary>
    Protected Sub Validate_Old()
        'Date : 07-May-2018
        'Code Source : Date_validation.vba
        Try
            Dim DateColumnName As String = Nothing
            DateColumnName = cb_singleShtPriDateCol.SelectedItem.ToString
            Dim Minimum_Range As String = Nothing
            Minimum_Range = dtp_SingleShtPriFrom.Value.ToString
            Dim Maximum_Range As String = Nothing
            Maximum_Range = dtp_SingleShtPriTo.Value.ToString

            gReFirstFld = Globals.ThisAddIn.Application.ActiveSheet.Name & "$"
            GFName = "ValidateDate"

            ' The same column is used for the SELECT and the range test, so only primary dates
            ' outside the primary pickers' range are listed.
            gREQryStr = "SELECT Distinct Format([" & DateColumnName & "],'dd-MMM-yyyy') as [" & DateColumnName & "]" &
                " FROM [" & gReFirstFld & "] WHERE [" & DateColumnName & "]" &
                " NOT BETWEEN CDate('" & Minimum_Range & "') AND CDate('" & Maximum_Range & "')"

            s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            Dim F As New FrmNavigate
            With F
                If FrmResultsEarlyBinding() = True Then
                    If cDs.Tables(0).Rows.Count = 0 Then
                        EndProgressBar()
                        MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        Try
                            'Filter the Indivisual Records
                            DrillDataSet = New DataSet
                            Dim command As OleDbCommand = Nothing
                            Dim adapter As OleDbDataAdapter = Nothing
                            Dim loadDs As New DataSet
                            Dim oleConn As New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))

                            oleConn.Open()
                            For i As Integer = 0 To F.DataGridView1.Rows.Count - 1
                                Dim contentQry As String = Nothing
                                'Display record in DataGrid for Double-Click Cell
                                CelValue = F.DataGridView1.Rows(i).Cells(0).Value
                                ' CelValue1 takes the fourth cell of each grid row; if the row has
                                ' fewer than four cells, the outer Catch ends the method without
                                ' showing the dialog.
                                CelValue1 = F.DataGridView1.Rows(i).Cells(3).Value

                                ' Each fetch is bound to one formatted day through the positional
                                ' "?" parameter, as in btn_Validate_Click.
                                contentQry = "Select * From [" & gReFirstFld & "] WHERE Format([" & DateColumnName & "],'dd-MMM-yyyy') = ?"
                                Try

                                    loadDs = New DataSet

                                    command = New System.Data.OleDb.OleDbCommand(contentQry, oleConn)
                                    command.CommandType = CommandType.Text
                                    command.CommandTimeout = 300
                                    AssignParameters(command, New OleDbParameter() {New OleDbParameter("@CelValue", Convert.ToString(CelValue))})
                                    adapter = New OleDbDataAdapter(command)
                                    adapter.Fill(loadDs)
                                    command.Cancel()

                                    If IsNothing(DrillDataSet) Then
                                        DrillDataSet = loadDs
                                    Else
                                        DrillDataSet.Merge(loadDs)
                                    End If
                                Catch ex As Exception
                                End Try
                            Next i
                            oleConn.Close()

                            ' Tables(0) exists only if at least one fetch succeeded; otherwise the
                            ' outer Catch skips the dialog.
                            F.DataGridView1.DataSource = DrillDataSet.Tables(0)
                            GlobalVariable1.EndProgressBar()
                            F.ShowDialog()
                            F.Dispose()
                        Catch ex As Exception
                        End Try
                    End If

                Else
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    ' On a binding failure, the same alert and screen-updating restore and message
                    ' as in btn_Validate_Click apply.
                    MessageBox.Show("Error in Result Binding" & vbNewLine & WINCER_Err_Msg, "E2Tally-Soft", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End With

        Catch ex As Exception
            GlobalVariable1.EndProgressBar()
        End Try
    End Sub

End Class

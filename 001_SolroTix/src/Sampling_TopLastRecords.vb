' Drives a "Top / Last X records" sampling dialog in an Excel add-in: it fills its lists from
' shared global field collections, checks the user's choices and copies them into shared global
' variables, then closes and either logs a template step or runs the results form. The group-by
' path first asks for the distinct values of the chosen field. It then builds one "select top N"
' query per value, ordered ascending or descending, and wraps each in an outer grouped select. All
' the resulting rows are merged into one table, which is written to a new worksheet. Each query
' step opens its own OLE DB connection, either to the demo database file or to the workbook at
' path s, and closes it in a Finally block.
Option Compare Text

Imports SolroTix.ExtensionMethods

Public Class Sampling_TopLastRecords

    Public SecRelType As String
    Public SecRelName As String

    ''' <summary>
    ''' Parallel lists filled by CompPriFlds: the entry at each index of PriColType is the type
    ''' category ("text", "Number", "Date" or "Currency") of the column name at the same index in
    ''' PriColName. They are never cleared, so every call appends again.
    ''' </summary>
    Public PriColType As Object = New ArrayList
    Public PriColName As Object = New ArrayList

    ''' <summary>
    ''' Holds the DataSet from the latest outer query run by ResultQueryDataTable_TopLastXRecords.
    ''' </summary>
    Public ds1 As DataSet
    ''' <summary>
    ''' Accumulates the rows of every grouped query. It starts as an empty DataTable, so the merge
    ''' branch is the one taken.
    ''' </summary>
    Public TopLastDataAdapter As Object = New DataTable
    ''' <summary>
    ''' Text of the last outer query built by ResultQueryDataTable_TopLastXRecords.
    ''' </summary>
    Public res As String = Nothing

    'On Form Load Event:
    Private Sub Sampling_TopLastRecords_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Closes the dialog at once when the global field list is empty, so the OK handler
            ' never has to deal with an empty gCFAllFields.
            If Not ((gCFAllFields.Count <> 0)) Then
                MessageBox.Show("No fields available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            If Not (gCFStr.Count <> 0) Then
                MessageBox.Show("No fields available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
                Exit Sub
            End If

            Me.Cbo_GrpByFld.Items.Clear()
            Try
                ' "None" is always item 0 and is the group-by choice that buttonOK maps to
                ' TopLastGrpBy = "False".
                Me.Cbo_GrpByFld.Items.Add("None")
                ' The loop bound reaches gCFStr.Count, and any exception here ends the loop
                ' without a message while keeping the items already added.
                For head As Integer = 0 To gCFStr.Count
                    Me.Cbo_GrpByFld.Items.Add(gCFStr.Item(head))
                Next
            Catch ex As Exception

            End Try
            ' Selecting index 0 raises SelectedIndexChanged, which loads the distinct-value list
            ' for the "None" entry.
            Me.Cbo_GrpByFld.SelectedIndex = 0

            'Stylise the form
            GlobalVariable1.Stylize(Me)
            Me.OptAll.Checked = True
            txtFrom.Enabled = False
            txtTo.Enabled = False
            ' The record count defaults to the full row count, which is the largest value the OK
            ' handler accepts.
            TxtRecords.Text = gCFTotalRows
            Me.Label5.Text = gCFTotalRows
            radioTop.Checked = True
            RadioDetails.Checked = True

            'populate the listbox with all the field
            For fld As Integer = 0 To gCFStr.Count - 1
                Me.ListBoxValues.Items.Add(gCFStr.Item(fld))
            Next

            ' Whenever at least one order field exists, both branches add each of them to the
            ' group field list and the checked input field list. With none, both lists stay empty.
            If gCFAllFields.Count = gCFOrderFields.Count Then
                For gOFld As Integer = 0 To gCFOrderFields.Count - 1
                    Me.lstGrpSelFlds.Items.Add(gCFOrderFields.Item(gOFld))
                    Lst_SelInputFld.Items.Add(gCFOrderFields.Item(gOFld).ToString)
                Next
            ElseIf gCFOrderFields.Count >= 1 Then
                For gOFld As Integer = 0 To gCFOrderFields.Count - 1
                    Me.lstGrpSelFlds.Items.Add(gCFOrderFields.Item(gOFld))
                    Lst_SelInputFld.Items.Add(gCFOrderFields.Item(gOFld).ToString)
                Next
            End If

            ListBoxValues.Focus()
            ' Preselects the first field, which buttonOK reads as the sort field gReFirstFld.
            ListBoxValues.SelectedIndex = 0
            ' Checking this box runs its CheckedChanged handler, so every input field starts
            ' checked.
            Chk_LstSelFldSelAll.Checked = True
            ' Removes the second tab page every time the form loads.
            Me.tabDataTopLast.TabPages.RemoveAt(1)

            Try
                ' In sampling mode the summary option is forced and its choice group is hidden, so
                ' the user cannot switch back to details.
                If Sampling_Status Then
                    Label4.Visible = False
                    RadioSummary.Checked = True
                    GroupBox3.Visible = False
                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub

    'Cancel Button Click Event:
    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
        ' Forces a garbage collection after the form closes.
        GC.Collect()
    End Sub

    'Help Button Click Event:
    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        System.Windows.Forms.Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "Top_Last_Records.html")
    End Sub

    'CheckedChanged Event:
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptAll.CheckedChanged
        txtFrom.Enabled = False
        txtTo.Enabled = False
    End Sub

    'CheckedChanged Event:
    Private Sub optRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptRange.CheckedChanged
        txtFrom.Enabled = True
        txtTo.Enabled = True
        ' Maximum is set before Text so the defaults 1 and gCFTotalRows fit the range. They become
        ' sc_no bounds in buttonOK's WHERE clause.
        txtFrom.Maximum = gCFTotalRows
        txtFrom.Text = 1
        txtTo.Maximum = gCFTotalRows
        txtTo.Text = gCFTotalRows

    End Sub

    'Click Event:
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim ObjAdd As New FrmAnaliticalFilter
        ObjAdd.ShowDialog()
        ' Reads the global after the modal filter dialog returns, so whatever it then holds
        ' becomes the condition text.
        txtCondition.Text = gSoAPAnalyticalFilter
        ObjAdd.Dispose()
    End Sub

    'Ok Button Click Event:
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        EmptyGlobalVariables()
        gReActualcond = Nothing

        Try
            ' Option Compare Text makes this comparison case-insensitive. Any selection other than
            ' "None" sets TopLastGrpBy to "True".
            If Me.Cbo_GrpByFld.SelectedItem.ToString = "None" Then
                TopLastGrpBy = "False"
            Else
                TopLastGrpBy = "True"
            End If

        Catch ex As Exception

        End Try

        Try
            ' More than 50 checked group values stops the run before any global except
            ' TopLastGrpBy is changed.
            If Me.Chlb_GrpBy_Flds.CheckedItems.Count > 50 Then
                MessageBox.Show("Please select only 50 records in Group by field to displays result", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Try
            gReFirstFld = ""
            gReSecFld = ""
            TopLastQry = Nothing
            gUpperBound.Clear()

            ' Comparing a String to Nothing in VB is true for the empty string, so an empty box
            ' takes this branch. TextChanged clears any non-numeric entry, which sends that input
            ' here too.
            If TxtRecords.Text Is Nothing Or TxtRecords.Text = Nothing Then
                MessageBox.Show("Please enter the Number of records", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                ' Setting DialogResult to None keeps the dialog open so the user can correct the
                ' value. The same pattern follows each validation message.
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            ElseIf CInt(TxtRecords.Text) <= 0 Then
                MessageBox.Show("Entered the Number of records must be more than 1", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            ElseIf CInt(TxtRecords.Text) > gCFTotalRows Then
                MessageBox.Show("Please enter a value less than " & gCFTotalRows & " Records", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            Try
                ' Collects the checked input fields in list order; zero checked fields are
                ' rejected just below.
                gRESelFld_ToDis = New ArrayList
                For CF As Integer = 0 To Me.Lst_SelInputFld.Items.Count - 1
                    If Me.Lst_SelInputFld.GetItemChecked(CF) Then
                        gRESelFld_ToDis.Add(Me.Lst_SelInputFld.Items.Item(CF).ToString)
                    End If
                Next
            Catch ex As Exception

            End Try

            If gRESelFld_ToDis.Count = 0 Then
                MessageBox.Show("Please Select at least one field from Select Fields.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If

            ' Concatenating with "" turns the selected item into a string, and gives an empty
            ' string when nothing is selected.
            gReFirstFld = "" & ListBoxValues.SelectedItem & ""
            gReMaxVal = TxtRecords.Text
            gReRngFrom = txtFrom.Text
            gReRngTo = txtTo.Text
            gReTblNo = gCurrentFileNo

            For group As Integer = 0 To gCFAllFields.Count - 1
                gReSecFld = gReSecFld & gCFAllFields.Item(group) & ","
            Next
            ' Drops the trailing comma. For example, fields A and B build "A,B," and leave "A,B".
            ' gCFAllFields is non-empty here because the load handler closes the form otherwise.
            gReSecFld = gReSecFld.Substring(0, gReSecFld.Length - 1)

            ' The bottom option stores "Top" and the top option stores "Bottom". In
            ' TopLastXRecords_GroupBy, "Top" orders by the sort field ascending and any other
            ' value orders it descending.
            If radioBottom.Checked Then
                gReIncrVal = "Top"
            ElseIf radioTop.Checked Then
                gReIncrVal = "Bottom"
            End If

            If Me.RadioDetails.Checked Then
                gCFTopLastOptions = "Details"
            ElseIf Me.RadioSummary.Checked Then
                gCFTopLastOptions = "Summary"
            End If

            Try
                ' Stores the group-by field name, or "None", in gReMinVal.
                gReMinVal = Me.Cbo_GrpByFld.SelectedItem.ToString
            Catch ex As Exception
            End Try

            Try
                For chlb As Integer = 0 To Me.Chlb_GrpBy_Flds.Items.Count - 1
                    If Me.Chlb_GrpBy_Flds.GetItemChecked(chlb) Then
                        gUpperBound.Add(Me.Chlb_GrpBy_Flds.Items.Item(chlb).ToString)
                    End If
                Next
            Catch ex As Exception
            End Try


            ' Builds the WHERE clause from the range option and the condition text. For example,
            ' with a range of 1 to 100 and condition "Amt > 5", it becomes " WHERE Amt > 5 AND
            ' sc_no BETWEEN 1 AND 100". With the range option and no condition, only the sc_no
            ' range is used.
            If OptAll.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Nothing
                gReActualcond = Nothing
            ElseIf OptAll.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text)
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) = Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            ElseIf OptRange.Checked = True And Trim(txtCondition.Text) <> Nothing Then
                gReCondtoDisp = Trim(txtCondition.Text)
                gReActualcond = " WHERE " & Trim(txtCondition.Text) & " AND  sc_no BETWEEN " & txtFrom.Text & " AND " & txtTo.Text
            End If

            Try
                ' Strips trailing commas from the group-by lists. If either global is Nothing, the
                ' exception is swallowed and both stay as they are.
                gReGroupByQry = gReGroupByQry.TrimEnd(",")
                gReGroupBy = gReGroupBy.TrimEnd(",")
            Catch ex As Exception
            End Try

            ' Copies the run settings into the AL-prefixed globals, with the function name
            ' "TopLastRecords".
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
            ALgReActualFuncName = "TopLastRecords"

            GFName = "TopLastRecords"
            ' The form closes first, but the handler keeps running on the same call and goes on to
            ' start the results.
            Me.Close()

            ' In template mode the run is only logged as "Top / Last X" and no query is executed.
            If (eCTemp = "Yes") Then
                temp_GFunName = "Top / Last X"
                AddTo_TemplateLog(1)
            Else

                Dim InstanceFrmNavigate As FrmNavigate
                InstanceFrmNavigate = New FrmNavigate()
                STartProgressBar()
                With InstanceFrmNavigate
                    ' FrmResultsEarlyBinding reports success as a Boolean. On success, the row
                    ' count of the first table in cDs decides between "No Records Found" and
                    ' showing the results form.
                    If FrmResultsEarlyBinding() Then
                        If cDs.Tables(0).Rows.Count = 0 Then
                            EndProgressBar()
                            MessageBox.Show("No Records Found", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        EndProgressBar()
                        Exit Sub
                    End If
                    EndProgressBar()
                    ' Only a displayed result is written to the audit log, with the number of rows
                    ' in the first table.
                    AddToAuditLog(cDs.Tables(0).Rows.Count)
                    ' DoubleBuffered comes from the imported ExtensionMethods module and is turned
                    ' on for the grid before the modal form is shown.
                    InstanceFrmNavigate.DataGridView1.DoubleBuffered(True)
                    .ShowDialog()
                    .Dispose()
                End With
                Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
                EndProgressBar()
            End If
            gCFTopLastOptions = Nothing
        Catch ex As Exception
            ' Any failure in validation or the run closes the form, resets the Excel cursor, ends
            ' the progress bar and shows the shared error message.
            Me.Close()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            EndProgressBar()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Exit Sub

        End Try
        Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
    End Sub

    'TextChanged Event:
    Private Sub TxtRecords_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtRecords.TextChanged
        ' Any text that is not numeric is replaced by an empty string, so the OK handler sees
        ' either a number or an empty box.
        If IsNumeric(TxtRecords.Text) Then
        Else : TxtRecords.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Returns the type category of the column named SelCol in table tabname, or Nothing if no
    ''' column matches. It reads the OLE DB schema for tables and columns and sorts each column's
    ''' DATA_TYPE code into one of four categories, which it appends to the shared PriColName and
    ''' PriColType lists before the lookup.
    ''' </summary>
    Private Function CompPriFlds(ByVal SelCol As String) As String
        Dim Col As String = Nothing
        Dim colType As String = Nothing
        Dim ADOTab As DataTable
        Dim ADO_Flds As DataTable
        Dim Cntr2 As Integer
        Dim con As OleDb.OleDbConnection

        ' Demo mode reads a fixed Access database file. Otherwise the workbook at path s is opened
        ' as an Excel source whose first row holds the column names.
        If gREeCAATDemo Then
            con = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            con = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        con.Open()

        ADOTab = con.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
        ' Only the column schema is restricted to tabname; the table schema is read in full so
        ' that it can be matched below.
        ADO_Flds = con.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})

        For Cntr2 = 0 To ADO_Flds.Rows.Count - 1

            ' Keeps a column only when its table is listed with TABLE_TYPE 'TABLE'. Quotes in the
            ' name are doubled so the DataTable.Select filter stays valid.
            If ADOTab.Select("TABLE_NAME = '" & ADO_Flds.Rows(Cntr2)("TABLE_NAME").ToString.Replace("'", "''") & "' AND TABLE_TYPE = 'TABLE'").Length > 0 Then

                Dim data As Object = ADO_Flds.Rows(Cntr2).Item("DATA_TYPE")
                Dim res As Boolean

                ' Each DATA_TYPE code is tested against these lists in order, and the first list
                ' that matches wins. Code 131 appears in both the Number and the Date lists, so it
                ' is always recorded as "Number". Codes in no list add nothing.
                res = data = 130 OrElse data = 201 OrElse data = 129 OrElse data = 202
                If (res) Then
                    PriColName.Add(ADO_Flds.Rows(Cntr2).Item("COLUMN_NAME").ToString)
                    PriColType.Add("text")
                Else
                    res = data = 3 OrElse data = 4 OrElse data = 2 OrElse data = 14 OrElse data = 5 OrElse data = 131 OrElse data = 16 OrElse data = 21 OrElse data = 19 OrElse data = 18 OrElse data = 17 OrElse data = 20
                    If (res) Then
                        PriColName.Add(ADO_Flds.Rows(Cntr2).Item("COLUMN_NAME").ToString)
                        PriColType.Add("Number")
                    Else
                        res = data = 7 OrElse data = 133 OrElse data = 135 OrElse data = 131
                        If (res) Then
                            PriColName.Add(ADO_Flds.Rows(Cntr2).Item("COLUMN_NAME").ToString)
                            PriColType.Add("Date")
                        Else
                            res = data = 6
                            If (res) Then
                                PriColName.Add(ADO_Flds.Rows(Cntr2).Item("COLUMN_NAME").ToString)
                                PriColType.Add("Currency")
                            End If
                        End If
                    End If
                End If
            End If
        Next
        Dim header As Object
        ' Under Option Compare Text the name match ignores case, and the first match wins. Because
        ' the lists keep growing across calls, the match comes from the earliest entries added.
        For header = 0 To PriColName.Count - 1

            If PriColName(header) = SelCol Then
                Col = PriColName(header)
                colType = PriColType(header)
                Exit For
            End If
        Next
        con.Close()
        Return colType
    End Function

    ''' <summary>
    ''' Renders a group value as an SQL literal. It parses the value with the current culture and
    ''' prints it with the invariant culture, so "1,5" under a comma-decimal culture becomes 1.5.
    ''' Decimal is tried before Double, and Double uses the round-trip format. Text that is not a
    ''' number is quoted with its quotes doubled: O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Shared Function SqlNumberLiteral(ByVal value As Object) As String
        Dim text As String = value.ToString
        Dim decNum As Decimal
        Dim dblNum As Double
        If Decimal.TryParse(text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, decNum) Then
            Return decNum.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        If Double.TryParse(text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, dblNum) Then
            Return dblNum.ToString("R", System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "'" & Replace(text, "'", "''") & "'"
    End Function

    ''' <summary>
    ''' Runs the grouped top/last query. It reads the distinct values of the selected group field
    ''' under the current condition, builds one "top N" query per value and runs each through
    ''' ResultQueryDataTable_TopLastXRecords. It then writes the merged rows to a new worksheet. The
    ''' function always returns "0" as its String result.
    ''' </summary>
    Public Function TopLastXRecords_GroupBy() As String

        Dim GroupFldVal As New ArrayList
        Dim oCmd As OleDb.OleDbCommand
        Dim oDR As OleDb.OleDbDataReader
        Dim Adaptercount As Integer
        Dim SelCols As Object

        Try
            ' The type is looked up for gReGroupBy, while the column that is filtered on is the
            ' one selected in lstGrpSelFlds.
            Dim PriColType As String = CompPriFlds(gReGroupBy)

            ' With no field selected in lstGrpSelFlds, nothing is queried or written and the
            ' function returns "0".
            If Me.lstGrpSelFlds.SelectedItem <> Nothing Then
                Dim dbcol As Object = "[" & Me.lstGrpSelFlds.SelectedItem & "]"
                Dim oConn As OleDb.OleDbConnection
                If gREeCAATDemo Then
                    oConn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    oConn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If

                oConn.Open()
                Try

                    ' For example, field Region with no condition gives "select distinct [Region]
                    ' from [Sheet1$]   order by [Region] Asc". Any WHERE clause from buttonOK goes
                    ' between the table and the ORDER BY.
                    SelCols = "select distinct " & dbcol & " from [" & tabname & "] " & gReActualcond & "  order by " & dbcol & " Asc"

                    oCmd = New OleDb.OleDbCommand(SelCols, oConn)
                    oCmd.CommandType = CommandType.Text
                    oDR = oCmd.ExecuteReader()

                    While oDR.Read()
                        ' A DBNull value becomes "" through ToString, and the query builders below
                        ' treat "" as a null group by using IsNull.
                        GroupFldVal.Add(oDR(0).ToString)
                    End While
                Finally
                    oConn.Close()
                End Try

                ' When no distinct values are found, the loop body never runs, and the row check
                ' further down reports that no records meet the criteria.
                Adaptercount = GroupFldVal.Count - 1
                For group As Integer = 0 To Adaptercount
                    If gReIncrVal = "Top" Then
                        If PriColType = "text" Then
                            If GroupFldVal.Item(group) = "" Then
                                ' For example, top 5 of Sheet1$ with Region value East sorted by
                                ' Amount gives "Select top 5 * from [Sheet1$] where [Region]=
                                ' 'East' order by Amount Asc Union All ". The sort field is
                                ' inserted without brackets.
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & tabname & "] where IsNull(" & dbcol & ") order by " & gReFirstFld & " Asc Union All "
                            Else
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & tabname & "] where " & dbcol & "= '" & Replace(GroupFldVal.Item(group).ToString, "'", "''") & "' order by " & gReFirstFld & " Asc Union All "
                            End If
                        ElseIf PriColType = "Number" Then
                            If GroupFldVal.Item(group) = "" Then
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & tabname & "] where IsNull(" & dbcol & ") order by " & gReFirstFld & " Asc Union All "
                            Else
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & tabname & "] where " & dbcol & "= " & SqlNumberLiteral(GroupFldVal.Item(group)) & " order by " & gReFirstFld & " Asc Union All "
                            End If
                        Else
                            ' Any category other than "text" or "Number" lands here, including
                            ' "Currency" and a Nothing result from CompPriFlds. The value string
                            ' is compared through the SQL format function with the pattern
                            ' mm/dd/yyyy.
                            Dim fldVal = GroupFldVal.Item(group)
                            If GroupFldVal.Item(group) = "" Then
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & tabname & "] where IsNull(" & dbcol & ") order by " & gReFirstFld & " ASC Union All "
                            Else
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & tabname & "] where " & dbcol & "=format('" & Replace(GroupFldVal.Item(group).ToString, "'", "''") & "','mm/dd/yyyy') order by " & gReFirstFld & " ASC Union All "
                            End If
                        End If
                    Else
                        ' Any gReIncrVal other than "Top" takes this branch, which builds the same
                        ' three cases with DESC ordering.
                        If PriColType = "text" Then
                            If GroupFldVal.Item(group) = "" Then
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & tabname & "] where IsNull(" & dbcol & ") order by " & gReFirstFld & " DESC Union All "
                            Else
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & tabname & "] where " & dbcol & "= '" & Replace(GroupFldVal.Item(group).ToString, "'", "''") & "' order by " & gReFirstFld & " DESC Union All "
                            End If
                        ElseIf PriColType = "Number" Then
                            If GroupFldVal.Item(group) = "" Then
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & tabname & "] where IsNull(" & dbcol & ") order by " & gReFirstFld & " DESC Union All "
                            Else
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & tabname & "] where " & dbcol & "= " & SqlNumberLiteral(GroupFldVal.Item(group)) & " order by " & gReFirstFld & " DESC Union All "
                            End If
                        Else
                            Dim fldVal = GroupFldVal.Item(group)
                            If GroupFldVal.Item(group) = "" Then
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & tabname & "] where IsNull(" & dbcol & ") order by " & gReFirstFld & " DESC Union All "
                            Else
                                TopLastQry = TopLastQry & "Select top " & gReMaxVal & " * from [" & tabname & "] where " & dbcol & "=format('" & Replace(GroupFldVal.Item(group).ToString, "'", "''") & "','mm/dd/yyyy') order by " & gReFirstFld & " DESC Union All "
                            End If
                        End If
                    End If

                    ' Every branch of this chain does the same thing. So each value's query is run
                    ' and merged in its own iteration, and TopLastQry is cleared before the next
                    ' value is appended.
                    If group = 45 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 90 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 130 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 170 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 210 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 250 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 290 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 330 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 370 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 410 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 450 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 490 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 530 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 570 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 610 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 640 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 690 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 730 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 770 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 810 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 850 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 890 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 930 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 970 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    ElseIf group = 1100 Then
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    Else
                        ResultQueryDataTable_TopLastXRecords(TopLastQry)
                        TopLastQry = Nothing
                    End If

                Next

                Try
                    DrilFileName = tabname
                    GFName = "TopLastRecord"

                    ' The shared table holds every merged row, so a count of zero means no group
                    ' produced any row.
                    If TopLastDataAdapter.Rows.Count = 0 Then
                        MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return 0
                    End If

                    ' Adds the new worksheet after the sheet named by AVSheet. If renaming the
                    ' active sheet fails, the error is ignored and the default name stays.
                    Dim NewWb1 = objExcel.ActiveWorkbook.Worksheets.Add(After:=objWorkBook.Sheets(AVSheet))
                    Dim sheetName As String = GFName
                    Try
                        Globals.ThisAddIn.Application.ActiveSheet.Name = ListOfSheetNames(sheetName)
                    Catch
                    End Try

                    ' Writes the column names across row 1 and makes that row bold.
                    Dim i As Integer = 1
                    For j As Integer = 0 To TopLastDataAdapter.Columns.Count - 1
                        Globals.ThisAddIn.Application.Cells(1, i).value = TopLastDataAdapter.Columns(j).ColumnName
                        Globals.ThisAddIn.Application.Cells(1, i).EntireRow.Font.Bold = True
                        i = i + 1
                    Next
                    i = 2
                    Dim k As Integer = 1
                    ' Writes the data one column at a time from row 2 down. Three rows and two
                    ' columns fill A2:A4 and then B2:B4.
                    For j As Integer = 0 To TopLastDataAdapter.Columns.Count - 1
                        i = 2
                        For e As Integer = 0 To TopLastDataAdapter.Rows.Count - 1
                            Globals.ThisAddIn.Application.Cells(i, k).Value = TopLastDataAdapter.Rows(e).ItemArray(j)
                            i = i + 1
                        Next
                        k = k + 1
                    Next

                    Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
                    Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception
            ' This catches errors from the query steps, including those rethrown by
            ' ResultQueryDataTable_TopLastXRecords, and closes the form with the shared error
            ' message.
            Me.Close()
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
        End Try

        Return CInt(0)

    End Function

    ''' <summary>
    ''' Wraps the query in an outer select that applies the condition and groups by every selected
    ''' field, then merges the rows into TopLastDataAdapter. Failures are passed to the caller, and
    ''' the result is otherwise always 0.
    ''' </summary>
    Public Function ResultQueryDataTable_TopLastXRecords(ByVal toplastqry As String) As String

        Try

            Dim conw As OleDb.OleDbConnection
            If gREeCAATDemo Then
                conw = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                conw = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            conw.Open()
            Try

                ' Removes the trailing " Union All" so the inner query ends on its ORDER BY. The
                ' text "... Asc Union All " loses its final space, and then its last 10
                ' characters, which are " Union All".
                toplastqry = toplastqry.TrimEnd(" ")
                toplastqry = toplastqry.Substring(0, toplastqry.Length - 10)
                ' For example, this builds "Select A,B from(inner) Tem  WHERE x group by G ,A,B".
                ' Tem is the alias of the inner query, and the condition from buttonOK is applied
                ' a second time to its rows.
                res = "Select " & gReSecFld & " from(" & toplastqry & ") Tem " & gReActualcond & " group by " & gReGroupBy & " ," & gReSecFld

                Dim da As New OleDb.OleDbDataAdapter(res, conw)
                ds1 = New DataSet
                da.Fill(ds1, "MyTable")

                ' TopLastDataAdapter starts as a new DataTable, so Merge adds each call's rows to
                ' the rows already collected.
                If IsNothing(TopLastDataAdapter) Then
                    TopLastDataAdapter = ds1.Tables(0)
                Else
                    TopLastDataAdapter.Merge(ds1.Tables(0))
                End If

                toplastqry = Nothing
            Finally
                conw.Close()
            End Try

        Catch ex As Exception
            ' Rethrows so that TopLastXRecords_GroupBy stops at the first failing query and shows
            ' its error.
            Throw
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Loads the distinct values of the newly chosen field into the checked list; buttonOK turns
    ''' the checked ones into gUpperBound. The list is cleared first, so any failure, such as a
    ''' field name the table lacks, leaves it empty.
    ''' </summary>
    Private Sub Cbo_GrpByFld_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_GrpByFld.SelectedIndexChanged
        Try
            Chlb_GrpBy_Flds.Items.Clear()
            Dim selFldName As String = Cbo_GrpByFld.SelectedItem.ToString
            Dim mstr As String
            mstr = "Select Distinct([" & selFldName & "]) from [" & tabname & "]"

            Dim cn As OleDb.OleDbConnection
            If gREeCAATDemo Then
                cn = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                cn = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            cn.Open()
            Try
                Dim oCmd3 As OleDb.OleDbCommand
                Dim oDR3 As OleDb.OleDbDataReader

                oCmd3 = New OleDb.OleDbCommand(mstr, cn)
                oCmd3.CommandType = CommandType.Text
                oDR3 = oCmd3.ExecuteReader()

                While oDR3.Read()
                    Chlb_GrpBy_Flds.Items.Add(oDR3(0).ToString)
                End While
                oDR3.Close()
            Finally
                cn.Close()
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Checks or unchecks every group value through the SelectAll and UnSelectAll helpers. Any
    ''' exception is ignored.
    ''' </summary>
    Private Sub Chk_GrpBy_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_GrpBy_SelectAll.CheckedChanged
        Try
            If Chk_GrpBy_SelectAll.Checked = True Then
                SelectAll(Chlb_GrpBy_Flds)
            Else
                UnSelectAll(Chlb_GrpBy_Flds)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checks or unchecks every input field. buttonOK needs at least one of them checked.
    ''' </summary>
    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub
End Class

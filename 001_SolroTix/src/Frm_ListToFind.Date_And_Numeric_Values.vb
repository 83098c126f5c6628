' Lets the user pick a workbook, either one open in the Excel host or a file chosen from disk,
' then a sheet and a field, and loads that field's distinct values into a list for the date or
' numeric section. Each step runs from a change event: choosing a workbook lists its sheets and
' selects the first, and choosing a sheet lists its date fields. Workbooks are read through OLE DB
' connections that take the first row as headers. The load handlers rely on the shared setabname
' holding the sheet's query name, and SelWBFilePath and FileLocation are also shared between
' handlers. Numeric values can also be typed, pasted or deleted by hand, and Option Compare Text
' makes string comparisons case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Imports System.Text
Partial Public Class Frm_ListToFind
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Rebuilds ListBox1 with the distinct non-empty values of the chosen date field. Any failure,
    ''' including no field being selected, leaves the list cleared and is shown in a message.
    ''' </summary>
    Private Sub Btn_Date_LoadFldValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Date_LoadFldValue.Click
        Try

            ' The list is cleared first, so a failure or the Svr_sCAAT_Active branch leaves it
            ' empty rather than showing values from an earlier load.
            ListBox1.Items.Clear()
            If RadioExcel_Date.Checked = True Then
                ' Workbooks is indexed by the name shown in the combo, so a name that is no longer
                ' open throws and the outer handler shows the message.
                SelWBFilePath = Globals.ThisAddIn.Application.Workbooks(CBoWB_Name_Date.Text).FullName
            Else
                ' Uses the path shown by the date section, which only the date browse button
                ' writes.
                SelWBFilePath = TextFilePath.Text
            End If
            Try
                Dim fieldusedNA As String = Nothing

                fieldusedNA = Cbo_FldName_Date.SelectedItem.ToString()

                ' Strips the type suffix added when the field was listed, so the bare column name
                ' reaches the query, e.g. "Posted (D)" becomes "Posted".
                fieldusedNA = fieldusedNA.Replace(" (C)", "")
                fieldusedNA = fieldusedNA.Replace(" (D)", "")
                fieldusedNA = fieldusedNA.Replace(" (N)", "")
                ' When Svr_sCAAT_Active is True, no query runs and the list stays empty.
                If Svr_sCAAT_Active = False Then
                    Dim oleconTBFS As New OleDbConnection()
                    Dim combetFS As New OleDbCommand()
                    ' HDR=YES makes the sheet's first row supply the column names, so fieldusedNA
                    ' has to match a header cell.
                    oleconTBFS = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" _
                                                   & "Data Source=" _
                                                   & SelWBFilePath + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    oleconTBFS.Open()
                    Try
                        ' Square brackets let names with spaces pass, and setabname already
                        ' carries the trailing $ and any quotes added by the sheet handler.
                        ' DISTINCT with "is not null" yields each non-empty value once.
                        combetFS = New OleDbCommand("Select distinct([" & fieldusedNA & "]) from [" & setabname & "] where [" & fieldusedNA & "] is not null", oleconTBFS)
                        Dim sampetFS As OleDbDataReader = combetFS.ExecuteReader

                        Do While sampetFS.Read
                            ' The reader's value is added as an object, not as text, so the list
                            ' shows each value's own ToString form.
                            ListBox1.Items.Add(sampetFS.Item(0))
                        Loop
                        sampetFS.Close()
                        combetFS.Cancel()
                        oleconTBFS.Close()
                    Catch ex As Exception
                        ' The connection is closed before the message is shown, so a failed query
                        ' does not leave it open.
                        oleconTBFS.Close()
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user choose an Excel file from disk for the date section and offers it as the only
    ''' workbook entry.
    ''' </summary>
    Private Sub BrowseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_BrowseDate.Click

        OpenFileDialog1.Title = "Please Select a File"
        OpenFileDialog1.InitialDirectory = "My Documents:\"
        OpenFileDialog1.Filter = "Excel files (*.xls,*.xlsx)|*.xls;*.xlsx"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' The full path stays in TextFilePath, which the date sheet and load handlers read
            ' when the workbook source is not an open workbook.
            TextFilePath.Text = OpenFileDialog1.FileName.ToString()

            Dim strArr As String = TextFilePath.Text
            ' Splitting on backslashes leaves the file name as the last piece, e.g.
            ' "C:\Data\Sales.xlsx" gives "Sales.xlsx".
            Dim ArrMany As String() = strArr.Split("\")
            Dim fileName = ArrMany(ArrMany.Length - 1)   ' Get File Name 

            ' FileLocation keeps the full path including the file name, and the workbook selection
            ' handler reads it.
            FileLocation = strArr.ToString   ' Get File Path

            CBoWB_Name_Date.Items.Clear()
            CBoWB_Name_Date.Items.Add(fileName) ' Add File Name into Combobox
            ' Moving from no selection to index 0 raises CBoWB_Name_Date_SelectedIndexChanged,
            ' which opens the file and fills the sheet list.
            CBoWB_Name_Date.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Shared by all three date source radio buttons. The first block switches the input groups,
    ''' and the later blocks prepare the workbook combo for the chosen source.
    ''' </summary>
    Private Sub Radio_UserInput_Date_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioLocation_Date.Click, RadioExcel_Date.Click, Radio_UserInput_Date.Click
        If Radio_UserInput_Date.Checked = True Then
            Grp_Date_RadioUserInput.Enabled = True
            Grp_Date_RadioWorkbooks.Enabled = False
            Label30.Visible = False
        ElseIf RadioExcel_Date.Checked = True Then
            Grp_Date_RadioWorkbooks.Enabled = True
            Label30.Visible = True
        ElseIf RadioLocation_Date.Checked = True Then
            Grp_Date_RadioWorkbooks.Enabled = True
            Label30.Visible = True
        End If
        ' Switching to a file on disk clears both combos, so names from open workbooks do not
        ' linger until a file is browsed.
        If RadioLocation_Date.Checked = True Then
            Btn_BrowseDate.Visible = True
            TextFilePath.Visible = True
            CBoWB_Name_Date.Items.Clear()
            CboWS_Name_Date.Items.Clear()
        End If
        If RadioExcel_Date.Checked = True Then

            CBoWB_Name_Date.Items.Clear()
            Btn_BrowseDate.Visible = False
            TextFilePath.Visible = False
            ' wb has no declared type, so wb.name is resolved late, at run time.
            Dim wb
            ' Lists every workbook currently open in the host, by name, which the other handlers
            ' later use to index Workbooks.
            For Each wb In Globals.ThisAddIn.Application.Workbooks
                CBoWB_Name_Date.Items.Add(wb.name)
            Next
        End If
    End Sub

    Private Sub CBoWB_Name_Date_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBoWB_Name_Date.SelectedIndexChanged
        Dim oleconTB As New OleDbConnection()
        Dim dtTb As New DataTable()

        CboWS_Name_Date.Items.Clear()

        ' Reset so that if the workbook text is blank, nothing is opened and SelWBFilePath stays
        ' Nothing.
        SelWBFilePath = Nothing

        Try
            ' Under Option Compare Text, comparing with Nothing treats it as an empty string, so a
            ' blank combo text skips the whole lookup.
            If CBoWB_Name_Date.Text <> Nothing Then

                If RadioExcel_Date.Checked = True Then
                    SelWBFilePath = Globals.ThisAddIn.Application.Workbooks(CBoWB_Name_Date.Text).FullName
                Else
                    ' For a file chosen on disk, the path comes from FileLocation, which a browse
                    ' handler sets.
                    SelWBFilePath = FileLocation
                End If
                oleconTB = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" _
                                               & "Data Source=" _
                                               & SelWBFilePath + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Try
                    oleconTB.Open()
                    ' All-Nothing restrictions return every table the provider reports, which
                    ' covers sheets and also named ranges.
                    dtTb = oleconTB.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

                    Dim i As Integer
                    For i = 0 To dtTb.Rows.Count - 1
                        Dim tablename As String
                        tablename = dtTb.Rows(i)("TABLE_NAME").ToString()
                        ' Names containing FilterDatabase are the hidden ranges Excel keeps for
                        ' AutoFilter, and they are left out of the sheet list.
                        If tablename.Contains("FilterDatabase") Then
                        Else
                            ' The quotes are removed before the trailing $, because a quoted name
                            ' ends in the quote, e.g. "'My Sheet$'" becomes "My Sheet$" and then
                            ' "My Sheet".
                            tablename = tablename.TrimStart("'")
                            tablename = tablename.TrimEnd("'")
                            tablename = tablename.TrimEnd("$")

                            CboWS_Name_Date.Items.Add(tablename.ToString)
                        End If
                    Next i
                    If CboWS_Name_Date.Items.Count <> 0 Then
                        ' Selecting the first sheet raises CboWS_Name_Date_SelectedIndexChanged,
                        ' which fills the field list.
                        CboWS_Name_Date.SelectedIndex = 0
                    End If
                Catch ex As Exception
                    ' A failure here is not reported, and any sheets added before it stay in the
                    ' combo.
                    oleconTB.Close()
                End Try
                oleconTB.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the date field list for the chosen sheet and stores the sheet's query name in
    ''' setabname, which both load handlers read.
    ''' </summary>
    Private Sub CboWS_Name_Date_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboWS_Name_Date.SelectedIndexChanged
        Dim i As Integer
        Dim oleconTB As New OleDbConnection()
        Try


            Dim dtTb As New DataTable()
            Dim dtColumns As New DataTable()

            Cbo_FldName_Date.Items.Clear()

            If RadioExcel_Date.Checked = True Then
                SelWBFilePath = Globals.ThisAddIn.Application.Workbooks(CBoWB_Name_Date.Text).FullName
            Else
                ' Unlike the workbook handler, this reads TextFilePath rather than FileLocation
                ' for a file on disk.
                SelWBFilePath = TextFilePath.Text
            End If
            oleconTB = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" _
                                           & "Data Source=" _
                                           & SelWBFilePath + ";Extended Properties=""Excel 12.0;HDR=YES;""")
            oleconTB.Open()

            setabname = Nothing
            dtTb = oleconTB.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

            setabname = CboWS_Name_Date.SelectedItem

            ' Wraps the name in quotes with the $ inside when it contains a space, starts with a
            ' digit or one of the listed symbols, or contains punctuation, and otherwise just
            ' appends $. For example, "Sales Q1" becomes "'Sales Q1$'" and "Data" becomes "Data$".
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            ElseIf setabname.StartsWith("0") Or setabname.StartsWith("1") Or setabname.StartsWith("2") Or setabname.StartsWith("3") Or setabname.StartsWith("4") Or setabname.StartsWith("5") Or
                    setabname.StartsWith("6") Or setabname.StartsWith("7") Or setabname.StartsWith("8") Or setabname.StartsWith("9") Then
                setabname = "'" & setabname & "$'"
            ElseIf setabname.StartsWith("@") Or setabname.StartsWith("!") Or setabname.StartsWith("#") Or setabname.StartsWith("$") Or setabname.StartsWith("%") Or
                          setabname.StartsWith("^") Or setabname.StartsWith("&") Or setabname.StartsWith("*") Or setabname.StartsWith("`") Then
                setabname = "'" & setabname & "$'"
            ElseIf setabname.Contains("-") Or setabname.Contains(".") Or setabname.Contains(",") Or setabname.Contains("@") Or setabname.Contains("!") Or setabname.Contains("#") Or
                             setabname.Contains("$") Or setabname.Contains("%") Or setabname.Contains("^") Or setabname.Contains("&") Or setabname.Contains("*") Or setabname.Contains("`") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If

            ' The column lookup uses setabname as the table restriction, so the name has to match
            ' the form the provider reports.
            dtColumns = oleconTB.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})

            ' Finds the index of the sheet's row in the table list, trimming quotes on both sides
            ' so that quoted and plain forms compare equal.
            For i = 0 To dtTb.Rows.Count - 1
                If dtTb.Rows(i).Item("TABLE_NAME").ToString().Trim("'"c) = setabname.Trim("'"c) Then Exit For
            Next i

            For j As Integer = 0 To dtColumns.Rows.Count - 1
                ' Only rows whose TABLE_TYPE is "TABLE" contribute fields, and the same table row
                ' is checked for every column.
                If dtTb.Rows(i).Item("TABLE_TYPE").ToString() = "TABLE" Then
                    Dim dtype = dtColumns.Rows(j).Item("DATA_TYPE")
                    ' The DATA_TYPE tests run in order and the first matching branch wins. Only
                    ' the third branch adds a column, tagged " (D)", which the load handler strips
                    ' again.
                    If dtype = 130 Or dtype = 201 Or dtype = 129 Or dtype = 202 Then
                        ' Do nothing, Text and Memo
                    ElseIf dtype = 3 Or dtype = 4 Or dtype = 2 Or dtype = 14 Or dtype = 5 Or dtype = 131 Or
                                dtype = 16 Or dtype = 21 Or dtype = 19 Or dtype = 18 Or dtype = 17 Or dtype = 20 Then
                        Continue For ' Next row and do nothing
                    ElseIf dtype = 7 Or dtype = 133 Or dtype = 135 Or dtype = 131 Then
                        Cbo_FldName_Date.Items.Add(dtColumns.Rows(j).Item("COLUMN_NAME").ToString + " (D)")
                    ElseIf dtype = 6 Then
                    End If
                End If
            Next j
            oleconTB.Close()
        Catch ex As Exception
            oleconTB.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Also runs on ChkSelectAll.Click. It rebuilds the grid from scratch, adding one row for each
    ''' checked field, with the field in cell 0 and cells 1 to 5 all set to True.
    ''' </summary>
    Private Sub lstSelFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSelFlds.SelectedIndexChanged, ChkSelectAll.Click
        DataGridView1.Rows.Clear()
        Dim indRow = 1
        For i = 0 To lstSelFlds.Items.Count - 1
            If lstSelFlds.GetItemChecked(i) Then
                ' Rows.Add returns the new row's index, so the initial value of indRow is never
                ' used to address a row.
                indRow = DataGridView1.Rows.Add()
                DataGridView1.Rows(indRow).Cells(0).Value = lstSelFlds.Items(i)
                DataGridView1.Rows(indRow).Cells(1).Value = True
                DataGridView1.Rows(indRow).Cells(2).Value = True
                DataGridView1.Rows(indRow).Cells(3).Value = True
                DataGridView1.Rows(indRow).Cells(4).Value = True
                DataGridView1.Rows(indRow).Cells(5).Value = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirrors the date source radio handler for the numeric section's controls.
    ''' </summary>
    Private Sub Radio_NumericUserInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio_NumericUserInput.Click, Radio_NumericFromWorkbooks.Click, Radio_NumericFromLocations.Click
        If Radio_NumericUserInput.Checked = True Then
            Grp_Numeric_RadioUserInput.Enabled = True
            Grp_Numeric_RadioWorkbooks.Enabled = False
            Label41.Visible = False
        ElseIf Radio_NumericFromWorkbooks.Checked = True Then
            Grp_Numeric_RadioWorkbooks.Enabled = True
            Label41.Visible = True
        ElseIf Radio_NumericFromLocations.Checked = True Then
            Grp_Numeric_RadioWorkbooks.Enabled = True
            Label41.Visible = True
        End If
        If Radio_NumericFromLocations.Checked = True Then
            Btn_BrowseNumeric.Visible = True
            TextFilePath_Numeric.Visible = True
            cbo_WB_NameNumeric.Items.Clear()
            cbo_WS_NameNumeric.Items.Clear()
        End If
        If Radio_NumericFromWorkbooks.Checked = True Then
            cbo_WB_NameNumeric.Items.Clear()
            Btn_BrowseNumeric.Visible = False
            TextFilePath_Numeric.Visible = False
            Dim wb
            For Each wb In Globals.ThisAddIn.Application.Workbooks
                cbo_WB_NameNumeric.Items.Add(wb.name)
            Next

        End If
    End Sub

    Private Sub Btn_NumericAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_NumericAdd.Click
        Try
            ' Rejects input that is empty or only whitespace before any duplicate check is made.
            If Txt_NumericValue.Text = Nothing Or Len(Txt_NumericValue.Text.Trim) = 0 Then
                MessageBox.Show("Please enter the numeric value to add.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim Count As Integer = 0
            ' Matching is on exact text, ignoring case, so "5" blocks a second "5", but "5" and
            ' "5.0" can both be added.
            For i As Integer = 0 To ListBox3.Items.Count - 1
                'For each item in listbox if there is a match get count of them
                If LCase(ListBox3.Items(i)) = LCase(Txt_NumericValue.Text) Then
                    Count = Count + 1
                End If
            Next i
            'If there is one or more number in the listbox throw a message box
            If Count <> 0 Then
                MessageBox.Show("Specified value is already available in the list", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                '   Save the value in the listbox
                ListBox3.Items.Add(Txt_NumericValue.Text)
            End If
        Catch ex As Exception
        End Try

        ' Reached after an add, a duplicate or a swallowed error. Only the empty-input path exits
        ' before the box is cleared.
        Txt_NumericValue.Text = Nothing ' Clear numeric textbox
    End Sub

    Private Sub Btn_NumericPasteValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_NumericPasteValues.Click
        Try
            ' GetText returns an empty string when the clipboard holds no text, and in that case
            ' nothing is added.
            Dim nValues As String = Clipboard.GetText

            nValues = nValues.TrimEnd(" ")
            ' Splitting on line feed leaves a carriage return on each piece from CR LF text, and
            ' Trim removes it. For example, "10" CR LF CR LF "20" gives "10", "Blanks" and "20".
            Dim returnValue() As String = nValues.Split(Chr(10))
            ' Retrieves each string from the array list.
            For Each individualValue As String In returnValue
                ' Empty pieces, such as the one after a final line break, are skipped.
                ' Whitespace-only pieces become "Blanks", and pasted values are not checked for
                ' duplicates.
                If individualValue = Nothing Then
                ElseIf individualValue.Trim = Nothing Then
                    ListBox3.Items.Add("Blanks")
                Else
                    ListBox3.Items.Add(individualValue.Trim)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub Btn_NumericDeleteValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_NumericDeleteValues.Click
        Try

            Dim sb As New StringBuilder() ' Needs import of system.text
            Dim removeItems As New List(Of Object)() ' Holds items selected

            ' Selected items are copied to removeItems first, because removing from ListBox3 while
            ' looping over SelectedItems would change the collection being enumerated.
            For Each selected In ListBox3.SelectedItems ' Listbox items that are selected added to a list
                sb.Append(selected.ToString()) ' add current row (item) for the Listbox
                sb.AppendLine() ' place a new line
                removeItems.Add(selected) ' add row to list of items selected to later remove
            Next selected

            ' Remove last line break 
            sb.Remove(sb.Length - 1, 1)


            ' Each item is removed by value, so the first matching entry in ListBox3 is the one
            ' that goes.
            For Each item In removeItems  ' cycle through items to remove and available in the listbox
                ListBox3.Items.Remove(item) ' now remove any items selected by the user
            Next item

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the date load, but it fills ListBox3 from cbo_WB_NameNumeric and
    ''' cbo_Fld_NameNumeric. It still queries the sheet named in the shared setabname.
    ''' </summary>
    Private Sub Btn_NumericLoadValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_NumericLoadValues.Click
        Try
            ListBox3.Items.Clear()

            If Radio_NumericFromWorkbooks.Checked = True Then
                SelWBFilePath = Globals.ThisAddIn.Application.Workbooks(cbo_WB_NameNumeric.Text).FullName
            Else
                SelWBFilePath = TextFilePath_Numeric.Text
            End If
            Try
                Dim fieldusedNA As String = Nothing

                ' SelectedItem is Nothing when no field is chosen, so ToString throws and the
                ' inner handler shows the message.
                fieldusedNA = cbo_Fld_NameNumeric.SelectedItem.ToString()

                fieldusedNA = fieldusedNA.Replace(" (C)", "")
                fieldusedNA = fieldusedNA.Replace(" (D)", "")
                fieldusedNA = fieldusedNA.Replace(" (N)", "")
                If Svr_sCAAT_Active = False Then
                    Dim oleconTBFS As New OleDbConnection()
                    Dim combetFS As New OleDbCommand()
                    oleconTBFS = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" _
                                                   & "Data Source=" _
                                                   & SelWBFilePath + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    oleconTBFS.Open()
                    Try
                        ' setabname is not set here, so the query uses whatever sheet name the
                        ' last sheet handler stored.
                        combetFS = New OleDbCommand("Select distinct([" & fieldusedNA & "]) from [" & setabname & "] where [" & fieldusedNA & "] is not null", oleconTBFS)
                        Dim sampetFS As OleDbDataReader = combetFS.ExecuteReader

                        Do While sampetFS.Read
                            ListBox3.Items.Add(sampetFS.Item(0))
                        Loop
                        sampetFS.Close()
                        combetFS.Cancel()
                        oleconTBFS.Close()
                    Catch ex As Exception
                        oleconTBFS.Close()
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the date browse, but fills cbo_WB_NameNumeric. FileLocation, which every section's
    ''' browse writes, is read only by the workbook handler this raises; the other numeric handlers
    ''' read TextFilePath_Numeric.
    ''' </summary>
    Private Sub Btn_BrowseNumeric_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_BrowseNumeric.Click
        OpenFileDialog1.Title = "Please Select a File"
        OpenFileDialog1.InitialDirectory = "My Documents:\"
        OpenFileDialog1.Filter = "Excel files (*.xls,*.xlsx)|*.xls;*.xlsx"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' TextFilePath_Numeric holds the full path that the numeric load handler reads for a
            ' file on disk.
            TextFilePath_Numeric.Text = OpenFileDialog1.FileName.ToString()

            Dim strArr As String = TextFilePath_Numeric.Text
            Dim ArrMany As String() = strArr.Split("\")
            Dim fileName = ArrMany(ArrMany.Length - 1)   ' Get File Name 

            FileLocation = strArr.ToString   ' Get File Path

            cbo_WB_NameNumeric.Items.Clear()
            cbo_WB_NameNumeric.Items.Add(fileName) ' Add File Name into Combobox
            ' Moving from no selection to index 0 raises cbo_WB_NameNumeric_SelectedIndexChanged,
            ' which fills the numeric sheet list.
            cbo_WB_NameNumeric.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Numeric counterpart of the date workbook handler: it lists the chosen workbook's sheets,
    ''' without FilterDatabase entries and with quotes and $ removed, then selects the first one.
    ''' </summary>
    Private Sub cbo_WB_NameNumeric_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_WB_NameNumeric.SelectedIndexChanged
        Dim oleconTB As New OleDbConnection()
        Dim dtTb As New DataTable()

        cbo_WS_NameNumeric.Items.Clear()
        SelWBFilePath = Nothing

        Try
            If cbo_WB_NameNumeric.Text <> Nothing Then

                If Radio_NumericFromWorkbooks.Checked = True Then
                    SelWBFilePath = Globals.ThisAddIn.Application.Workbooks(cbo_WB_NameNumeric.Text).FullName
                Else
                    ' FileLocation was set by the most recent browse in either section, so it
                    ' matches this workbook only when the numeric browse ran last.
                    SelWBFilePath = FileLocation
                End If
                oleconTB = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" _
                                               & "Data Source=" _
                                               & SelWBFilePath + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Try
                    oleconTB.Open()
                    dtTb = oleconTB.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

                    Dim i As Integer
                    For i = 0 To dtTb.Rows.Count - 1
                        Dim tablename As String
                        tablename = dtTb.Rows(i)("TABLE_NAME").ToString()
                        ' The same AutoFilter ranges are skipped here as in the date section.
                        If tablename.Contains("FilterDatabase") Then
                        Else
                            tablename = tablename.TrimStart("'")
                            tablename = tablename.TrimEnd("'")
                            tablename = tablename.TrimEnd("$")

                            cbo_WS_NameNumeric.Items.Add(tablename.ToString)
                        End If
                    Next i
                    If cbo_WS_NameNumeric.Items.Count <> 0 Then
                        ' Selecting the first sheet raises any SelectedIndexChanged handler
                        ' attached to cbo_WS_NameNumeric.
                        cbo_WS_NameNumeric.SelectedIndex = 0
                    End If
                Catch ex As Exception
                    oleconTB.Close()
                End Try
                oleconTB.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class

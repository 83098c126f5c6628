' Lets the user choose which field type to search (date, character or numeric) and build the list
' of character or date values to look for. Character values can be typed, pasted from the
' clipboard, or read as the distinct values of a column through the ACE OLE DB provider. That
' column comes from a workbook open in the host application or from a browsed Excel file.
' Selecting a workbook fills the worksheet combo, and selecting a worksheet sets setabname and
' fills the field combo, which the load button then queries. SelWBFilePath, FileLocation and
' setabname are form-level state shared by these handlers, so the order workbook, then worksheet,
' then field, then load matters. Option Compare Text makes the = string comparisons in this file
' case-insensitive.
Option Compare Text
Imports WINCER_PF
Imports System.IO
Imports iTextSharp.text.pdf
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports WINCER_Tab
Imports System.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Runtime.CompilerServices.RuntimeHelpers

Partial Public Class Frm_ListToFind
    Inherits System.Windows.Forms.Form

#Region "List Handling"

    ''' <summary>
    ''' Passes lstSelFlds to SelectAll when the box becomes checked and to UnSelectAll when it is
    ''' cleared; the two handlers below do the same for the character and numeric field lists.
    ''' </summary>
    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSelectAll.CheckedChanged
        If ChkSelectAll.Checked = True Then
            SelectAll(lstSelFlds)
        Else
            UnSelectAll(lstSelFlds)
        End If
    End Sub

    Private Sub ChkCharSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkCharSelectAll.CheckedChanged
        If ChkCharSelectAll.Checked = True Then
            SelectAll(lstCharSelFlds)
        Else
            UnSelectAll(lstCharSelFlds)
        End If
    End Sub

    Private Sub ChkNumSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkNumSelectAll.CheckedChanged
        If ChkNumSelectAll.Checked = True Then
            SelectAll(lstNumSelFlds)
        Else
            UnSelectAll(lstNumSelFlds)
        End If
    End Sub

    ''' <summary>
    ''' While Flag_Default is False, a click changes no tab and only sets Flag_Default to True at
    ''' the end, so the first click after it is cleared is ignored. Clicking the type already shown,
    ''' which Flag_CurrentTab records, does nothing.
    ''' </summary>
    Private Sub Rb_DateType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_DateType.Click, Rb_CharacterType.Click, Rb_NumericType.Click
        If Flag_Default = False Then
        Else
            If Rb_DateType.Checked = True Then
                If Flag_CurrentTab = "Date" Then
                    Exit Sub
                Else
                    ' Inserting the page at index 0 shifts the page that was first to index 1, and
                    ' RemoveAt(1) drops it, so the front page is swapped and the page count stays
                    ' the same.
                    TabControl1.TabPages.Insert(0, DateType)
                    TabControl1.TabPages.RemoveAt(1)
                    Flag_CurrentTab = "Date"
                    ' The tab has already been switched when the empty-field message appears, and
                    ' Flag_CurrentTab already records the new type.
                    If (gCFDate.Count = 0) Then
                        MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If

            ElseIf Rb_CharacterType.Checked = True Then
                If Flag_CurrentTab = "Character" Then
                    Exit Sub
                Else
                    TabControl1.TabPages.Insert(0, CharacterType)
                    TabControl1.TabPages.RemoveAt(1)
                    Flag_CurrentTab = "Character"
                    If (gCFStr.Count = 0) Then
                        MessageBox.Show("No Character Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If

            ElseIf Rb_NumericType.Checked = True Then
                If Flag_CurrentTab = "Numeric" Then
                    Exit Sub
                Else
                    TabControl1.TabPages.Insert(0, NumericType)
                    TabControl1.TabPages.RemoveAt(1)
                    Flag_CurrentTab = "Numeric"
                    If (gCFNum.Count = 0) Then
                        MessageBox.Show("No Numeric Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' Reached only when no branch exits early; on the first, ignored click this is what arms
        ' the handler for later clicks.
        Flag_Default = True
    End Sub

    ''' <summary>
    ''' User input enables its own group and disables the workbook group. Both workbook sources
    ''' enable the workbook group and show Label36 but leave the user input group's Enabled state as
    ''' it was.
    ''' </summary>
    Private Sub Radio_CharacterUserInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Radio_CharacterUserInput.Click, Radio_CharacterFromWorkbooks.Click, Radio_CharacterFromLocations.Click
        If Me.Radio_CharacterUserInput.Checked = True Then
            Me.Grp_Character_RadioUserInput.Enabled = True
            Me.Grp_Character_RadioWorkbooks.Enabled = False
            Me.Label36.Visible = False
        ElseIf Me.Radio_CharacterFromWorkbooks.Checked = True Then
            Me.Grp_Character_RadioWorkbooks.Enabled = True
            Me.Label36.Visible = True
        ElseIf Me.Radio_CharacterFromLocations.Checked = True Then
            Me.Grp_Character_RadioWorkbooks.Enabled = True
            Me.Label36.Visible = True
        End If
        ' A browsed file replaces the workbook list, so both combos are emptied until
        ' Btn_BrowseCharacter_Click fills the workbook combo with the chosen file.
        If Radio_CharacterFromLocations.Checked = True Then
            Btn_BrowseCharacter.Visible = True
            TextFilePath_Character.Visible = True
            cbo_WB_NameCharacter.Items.Clear()
            cbo_WS_NameCharacter.Items.Clear()
        End If

        If Radio_CharacterFromWorkbooks.Checked = True Then
            cbo_WB_NameCharacter.Items.Clear()
            Btn_BrowseCharacter.Visible = False
            TextFilePath_Character.Visible = False

            ' Each workbook open in the host application is listed by its name;
            ' cbo_WB_NameCharacter_SelectedIndexChanged later looks the name up again to get its
            ' full path.
            For Each wb As Object In Globals.ThisAddIn.Application.Workbooks
                cbo_WB_NameCharacter.Items.Add(wb.name)
            Next
        End If

    End Sub

    Private Sub Btn_CharacterAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CharacterAdd.Click

        Try

            ' Rejects empty and whitespace-only input, but a value that has text keeps its
            ' surrounding spaces when it is added.
            If Txt_CharacterValue.Text = Nothing Or Len(Txt_CharacterValue.Text.Trim) = 0 Then
                MessageBox.Show("Please enter the character value to add.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim countFlag As Integer = 0
            ' The duplicate check lowercases both sides, so "ABC" matches an existing "abc". The
            ' typed text is not trimmed, so "abc " does not match "abc".
            For i As Integer = 0 To ListBox2.Items.Count - 1
                If LCase(ListBox2.Items(i)) = LCase(Txt_CharacterValue.Text) Then
                    countFlag = countFlag + 1
                End If
            Next

            If countFlag <> 0 Then
                MessageBox.Show("Specified value is already available in the list", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                'Add multiple values to list item
                ListBox2.Items.Add(Txt_CharacterValue.Text)
            End If
        Catch ex As Exception
        End Try

        'clear textbox
        Txt_CharacterValue.Text = Nothing
    End Sub

    ''' <summary>
    ''' Pasted values skip the duplicate check used by Btn_CharacterAdd_Click, so the same value can
    ''' appear more than once.
    ''' </summary>
    Private Sub Btn_CharacterPasteValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CharacterPasteValues.Click

        Try

            Dim strGetString As String
            strGetString = Clipboard.GetText()
            ' Trailing spaces go first so that a last line holding only spaces does not add an
            ' extra Blanks entry.
            strGetString = strGetString.TrimEnd(" "c)
            Dim vLoadArrImportExcel() As String
            ' Splitting on LF alone leaves a CR at the end of each piece of Windows text, and Trim
            ' removes it. "a\r\n\r\nb\r\n" gives "a\r", "\r", "b\r" and "", which add "a",
            ' "Blanks" and "b" and skip the last empty piece.
            vLoadArrImportExcel = strGetString.Split(vbLf) ' enter new line and loop

            For Each val As String In vLoadArrImportExcel
                If val = Nothing Then
                ElseIf val.Trim = Nothing Then
                    ListBox2.Items.Add("Blanks")
                Else
                    ListBox2.Items.Add(val.Trim)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' The selected items are copied to a separate list first, because removing them while
    ''' enumerating SelectedItems throws. With nothing selected, sb.Remove gets a start of -1 and
    ''' throws, and the empty Catch swallows it.
    ''' </summary>
    Private Sub Btn_CharacterDeleteValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CharacterDeleteValues.Click

        Try
            ' Write every selected item to a StringBuilder.
            Dim sb As New StringBuilder()
            Dim items As New List(Of Object)
            For Each o In ListBox2.SelectedItems
                sb.Append(o.ToString())
                sb.AppendLine()
                items.Add(o) '<-- add selected item to temp. List
            Next

            'remove last line break
            sb.Remove(sb.Length - 1, 1)

            'remove items not from ListBox while is enumerating = exception
            For Each itm In items  '<-- use temp. List for enumeration
                ' Items.Remove drops the first equal item in the list, so with duplicate values it
                ' may remove an earlier copy rather than the selected one.
                ListBox2.Items.Remove(itm)
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_CharacterLoadValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CharacterLoadValues.Click

        Dim strCon As String
        Dim strFldName As String = Nothing
        Try

            ' The list is cleared before anything can fail. Any error, including no field being
            ' selected, leaves it empty, and the error is shown in a message.
            ListBox2.Items.Clear()

            ' The path is looked up again here rather than taken from the combo handlers, so
            ' loading reads the source currently chosen.
            If Me.Radio_CharacterFromWorkbooks.Checked = True Then
                SelWBFilePath = Globals.ThisAddIn.Application.Workbooks.Item(cbo_WB_NameCharacter.Text).FullName
            Else
                SelWBFilePath = TextFilePath_Character.Text
            End If
            Try
                strFldName = Nothing
                ' With no field selected, SelectedItem is Nothing and ToString throws; the inner
                ' Catch shows the message and the list stays empty.
                strFldName = cbo_Fld_NameCharacter.SelectedItem.ToString
                ' Strips the type suffix that cbo_WS_NameCharacter_SelectedIndexChanged appends,
                ' so "Customer (C)" becomes the column name "Customer".
                strFldName = strFldName.Replace(" (C)", "")
                strFldName = strFldName.Replace(" (D)", "")
                strFldName = strFldName.Replace(" (N)", "")

                ' When Svr_sCAAT_Active is True no query runs and the list, already cleared, stays
                ' empty.
                If Svr_sCAAT_Active = False Then
                    Dim conDisplay As New OleDbConnection
                    Dim DisCmdDisplay As New OleDbCommand
                    ' HDR=YES makes the first sheet row the column names, which is why the field
                    ' names from the schema can be used in the query.
                    strCon = "Provider=Microsoft.Ace.OLEDB.12.0" & _
                        ";Data Source=" & SelWBFilePath & _
                        ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    conDisplay = New OleDbConnection(strCon)
                    conDisplay.Open()
                    Try 'the following code must execute (BUG FIX 26/8/2009)
                        ' setabname already holds the provider's sheet form ("Data$" or "'My
                        ' Sheet$'") from the worksheet handler, and the field name is bracketed so
                        ' that names with spaces work.
                        DisCmdDisplay = New OleDbCommand("Select distinct([" & strFldName & "])" & " from " & "[" & setabname & "] " & "where" & " [" & strFldName & "] is not null", conDisplay)
                        Dim DrDisplay As OleDbDataReader = DisCmdDisplay.ExecuteReader()
                        While DrDisplay.Read()
                            ' Each distinct non-null value is added as the object the reader
                            ' returns, not as a string.
                            ListBox2.Items.Add(DrDisplay.Item(0))
                        End While
                        DrDisplay.Close()
                        DisCmdDisplay.Cancel()
                        conDisplay.Close()
                    Catch ex As Exception
                        ' A failed query closes the connection here, so the outer handlers only
                        ' see errors raised before the connection was opened.
                        conDisplay.Close()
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

    Private Sub Btn_BrowseCharacter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_BrowseCharacter.Click

        OpenFileDialog1.Title = "Please Select a File"
        ' RestoreDirectory puts the process's current directory back after the dialog closes.
        OpenFileDialog1.InitialDirectory = "My Documents:\"
        OpenFileDialog1.Filter = "Excel files (*.xls,*.xlsx)|*.xls;*.xlsx"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextFilePath_Character.Text = OpenFileDialog1.FileName.ToString
            Dim str As String = TextFilePath_Character.Text
            ' The last piece after splitting on backslash is the bare file name, for example
            ' "C:\data\Sales.xlsx" gives "Sales.xlsx". The full path goes to FileLocation for the
            ' workbook combo handler.
            Dim SplitStr() As String = str.Split("\")
            Dim f As String = SplitStr(SplitStr.Length - 1)
            FileLocation = str.ToString


            cbo_WB_NameCharacter.Items.Clear()
            cbo_WB_NameCharacter.Items.Add(f)
            ' Setting SelectedIndex raises cbo_WB_NameCharacter_SelectedIndexChanged, which reads
            ' the sheet names from FileLocation.
            cbo_WB_NameCharacter.SelectedIndex = 0
        End If

    End Sub

    Private Sub cbo_WB_NameCharacter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_WB_NameCharacter.SelectedIndexChanged

        Dim strCon As String
        Dim dbconn As New OleDbConnection
        Dim DbSchemaTable As New DataTable
        Dim i As Integer
        cbo_WS_NameCharacter.Items.Clear()
        ' Clearing the path first means a blank workbook name leaves SelWBFilePath as Nothing and
        ' the worksheet combo empty.
        SelWBFilePath = Nothing
        Try
            If cbo_WB_NameCharacter.Text = Nothing Then
            Else
                If Me.Radio_CharacterFromWorkbooks.Checked = True Then
                    SelWBFilePath = Globals.ThisAddIn.Application.Workbooks.Item(cbo_WB_NameCharacter.Text).FullName
                Else
                    SelWBFilePath = FileLocation
                End If
                strCon = "Provider=Microsoft.Ace.OLEDB.12.0" & _
               ";Data Source=" & SelWBFilePath & _
               ";Extended Properties=""Excel 12.0;HDR=YES;"""

                dbconn = New OleDbConnection(strCon)
                Try
                    dbconn.Open()
                    'GET SCHEMA TABLES OF EXCEL
                    DbSchemaTable = dbconn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                    'NOW FIND ALL WORKSHEETS NAMED 
                    For i = 0 To DbSchemaTable.Rows.Count - 1
                        Dim str As String
                        str = DbSchemaTable.Rows(i)("TABLE_NAME").ToString
                        ' Sheet-table names containing FilterDatabase are skipped, so only the
                        ' remaining table names are offered.
                        If str.Contains("FilterDatabase") Then
                        Else
                            ' Provider names arrive as "Sheet1$" or "'My Sheet$'". The trims turn
                            ' both into plain names, for example "'My Sheet$'" becomes "My Sheet".
                            str = (str.TrimStart("'"))
                            str = (str.TrimEnd("'"))
                            str = (str.TrimEnd("$"))
                            cbo_WS_NameCharacter.Items.Add(str.ToString)
                        End If
                    Next
                    'select the first worksheet from the list
                    If Not cbo_WS_NameCharacter.Items.Count = 0 Then
                        ' Selecting the first sheet raises
                        ' cbo_WS_NameCharacter_SelectedIndexChanged, so the field list fills
                        ' without a further click.
                        cbo_WS_NameCharacter.SelectedIndex = 0
                    End If
                Catch ex As Exception
                    ' On failure Close runs here and again below; closing an already closed
                    ' OleDbConnection does not throw.
                    dbconn.Close()
                End Try
                dbconn.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The field combo is cleared first, so any failure below leaves it empty; the handler swallows
    ''' the error without a message.
    ''' </summary>
    Private Sub cbo_WS_NameCharacter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_WS_NameCharacter.SelectedIndexChanged

        Dim strCon As String
        Dim dbconn As New OleDbConnection
        Dim DbSchemaTable As New DataTable
        Dim ColmnConcat As New DataTable
        Dim i As Integer
        Try
            cbo_Fld_NameCharacter.Items.Clear()

            If Me.Radio_CharacterFromWorkbooks.Checked = True Then
                SelWBFilePath = Globals.ThisAddIn.Application.Workbooks.Item(cbo_WB_NameCharacter.Text).FullName
            Else
                SelWBFilePath = TextFilePath_Character.Text
            End If
            strCon = "Provider=Microsoft.Ace.OLEDB.12.0" & _
            ";Data Source=" & SelWBFilePath & _
            ";Extended Properties=""Excel 12.0;HDR=YES;"""

            dbconn = New OleDbConnection(strCon)
            dbconn.Open()
            setabname = Nothing
            DbSchemaTable = dbconn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            ' SelectedItem is Nothing when no sheet is selected; the Contains call below then
            ' throws, and the Catch closes the connection.
            setabname = cbo_WS_NameCharacter.SelectedItem
            ' Rebuilds the provider's table name. Names with a space, a leading digit, a leading
            ' or contained special character, a hyphen, a dot or a comma are quoted, for example
            ' "My Sheet" becomes "'My Sheet$'" and "2020" becomes "'2020$'". Other names only gain
            ' "$", so "Data" becomes "Data$".
            If setabname.Contains(" ") Then
                setabname = "'" & setabname & "$'"
            ElseIf setabname.StartsWith("0") Or setabname.StartsWith("1") Or setabname.StartsWith("2") Or setabname.StartsWith("3") Or setabname.StartsWith("4") Or setabname.StartsWith("5") Or setabname.StartsWith("6") Or setabname.StartsWith("7") Or setabname.StartsWith("8") Or setabname.StartsWith("9") Then
                setabname = "'" & setabname & "$'"
            ElseIf setabname.StartsWith("@") Or setabname.StartsWith("!") Or setabname.StartsWith("#") Or setabname.StartsWith("$") Or setabname.StartsWith("%") Or setabname.StartsWith("^") Or setabname.StartsWith("&") Or setabname.StartsWith("*") Or setabname.StartsWith("`") Then
                setabname = "'" & setabname & "$'"
            ElseIf setabname.Contains("-") Or setabname.Contains(".") Or setabname.Contains(",") Or setabname.Contains("@") Or setabname.Contains("!") Or setabname.Contains("#") Or setabname.Contains("$") Or setabname.Contains("%") Or setabname.Contains("^") Or setabname.Contains("&") Or setabname.Contains("*") Or setabname.Contains("`") Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = setabname & "$"
            End If
            ' The Columns schema is restricted to the rebuilt table name, so that name must match
            ' the provider's form exactly.
            ColmnConcat = dbconn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            For i = 0 To DbSchemaTable.Rows.Count - 1
                ' Finds the sheet's row in the table schema with the quotes ignored on both sides.
                ' If no row matches, i ends at Rows.Count and the Rows(i) lookup below throws into
                ' the Catch.
                If DbSchemaTable.Rows(i)("TABLE_NAME").ToString.Trim("'"c) = setabname.Trim("'"c) Then Exit For
            Next
            For n As Integer = 0 To ColmnConcat.Rows.Count - 1
                If DbSchemaTable.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                    ' Only the character types add a field. The numeric, date and currency cases
                    ' add nothing, and OleDbType.Numeric is caught by the numeric case because
                    ' Select Case takes the first match.
                    Select Case ColmnConcat.Rows(n)("DATA_TYPE")
                        'Character type
                        Case OleDbType.WChar, OleDbType.LongVarChar, OleDbType.Char, OleDbType.VarWChar
                            ' The " (C)" suffix added here is the one
                            ' Btn_CharacterLoadValues_Click strips before querying.
                            cbo_Fld_NameCharacter.Items.Add(ColmnConcat.Rows(n)("COLUMN_NAME").ToString & " (C)")
                            'Numeric type
                        Case OleDbType.Integer, OleDbType.Single, OleDbType.SmallInt, OleDbType.Decimal, OleDbType.Double, OleDbType.Numeric, OleDbType.TinyInt, OleDbType.UnsignedBigInt, OleDbType.UnsignedInt, OleDbType.UnsignedSmallInt, OleDbType.UnsignedTinyInt, OleDbType.BigInt
                            'Date type
                        Case OleDbType.Date, OleDbType.DBDate, OleDbType.DBTimeStamp, OleDbType.Numeric
                        Case OleDbType.Currency
                    End Select
                End If
            Next
            dbconn.Close()
        Catch ex As Exception
            dbconn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The grid is rebuilt from scratch on every change, with one row per checked field in list
    ''' order. Each row holds the field name followed by five cells set to True.
    ''' </summary>
    Private Sub lstCharSelFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkCharSelectAll.Click, lstCharSelFlds.SelectedIndexChanged

        Dim i As Integer
        Dim iIndex As Integer = 1
        DataGridView2.Rows.Clear()
        For i = 0 To lstCharSelFlds.Items.Count - 1

            If lstCharSelFlds.GetItemChecked(i) Then
                ' Rows.Add returns the index of the new row, and that index is used to fill its
                ' cells.
                iIndex = DataGridView2.Rows.Add()
                DataGridView2.Rows(iIndex).Cells(0).Value = lstCharSelFlds.Items(i)
                DataGridView2.Rows(iIndex).Cells(1).Value = True
                DataGridView2.Rows(iIndex).Cells(2).Value = True
                DataGridView2.Rows(iIndex).Cells(3).Value = True
                DataGridView2.Rows(iIndex).Cells(4).Value = True
                DataGridView2.Rows(iIndex).Cells(5).Value = True
            End If
        Next

    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    Private Sub Btn_AddDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DateAdd.Click

        Try
            Dim countFlag As Integer = 0
            For i As Integer = 0 To ListBox1.Items.Count - 1
                ' Each item that holds a date is converted to Date for the comparison. A pasted
                ' text item that is not a date, such as Blanks, is skipped.
                If IsDate(ListBox1.Items(i)) AndAlso DateTime.Compare(ListBox1.Items(i), DateTimePicker1.Value) = 0 Then
                    countFlag = countFlag + 1
                End If
            Next

            If countFlag <> 0 Then
                MessageBox.Show("Selected Date is already available in the list", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                'Add multiple values to list item
                ListBox1.Items.Add(CDate(DateTimePicker1.Value.ToShortDateString))
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Works like Btn_CharacterPasteValues_Click. Pasted text is not checked for dates, so items
    ''' such as "Blanks" can sit in the date list.
    ''' </summary>
    Private Sub Btn_DatePasteClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DatePasteClipboard.Click

        Try

            Dim strGetString As String
            strGetString = Clipboard.GetText()
            strGetString = strGetString.TrimEnd(" "c)
            Dim vLoadArrImportExcel() As String
            vLoadArrImportExcel = strGetString.Split(vbLf) ' enter new line and loop

            For Each val As String In vLoadArrImportExcel
                If val = Nothing Then
                ElseIf val.Trim = Nothing Then
                    ListBox1.Items.Add("Blanks")
                Else
                    ListBox1.Items.Add(val.Trim)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub

    ''' <summary>
    ''' Uses the same copy-then-remove steps as Btn_CharacterDeleteValues_Click, with the same
    ''' swallowed error when nothing is selected.
    ''' </summary>
    Private Sub Btn_DateDeletes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DateDeletes.Click

        Try
            ' Write every selected item to a StringBuilder.
            Dim sb As New StringBuilder()
            Dim items As New List(Of Object)
            For Each o In ListBox1.SelectedItems
                sb.Append(o.ToString())
                sb.AppendLine()
                items.Add(o) '<-- add selected item to temp. List
            Next

            'remove last line break
            sb.Remove(sb.Length - 1, 1)

            'remove items not from ListBox while is enumerating = exception
            For Each itm In items  '<-- use temp. List for enumeration
                ListBox1.Items.Remove(itm)
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Shows exactly one of the holiday list group and the date list group, the one matching the
    ''' checked option.
    ''' </summary>
    Private Sub Rb_DateListOfDates_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_DateListOfDates.Click, Rb_DateHolidayList.Click
        Try
            If Rb_DateListOfDates.Checked = True Then
                Grp_Date_HolidayList.Visible = False
                Grp_Date_List.Visible = True
            ElseIf Rb_DateHolidayList.Checked = True Then
                Grp_Date_HolidayList.Visible = True
                Grp_Date_List.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class

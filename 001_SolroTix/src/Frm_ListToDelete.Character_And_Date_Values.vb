' Manages a form's field lists and value lists for Excel workbooks. The type radio buttons swap
' which single tab page is shown (date, character or numeric), and the select-all boxes pass whole
' field lists to SelectAll or UnSelectAll. Character values are read in a chain of steps: the
' source mode fills the workbook combo, the workbook combo lists sheets through the OLE DB schema,
' the sheet combo quotes the sheet name into its Tag and lists character columns, and the load
' button queries that sheet and column. These handlers share SelWBFilePath, FileLocation,
' setabname and Flag_CurrentTab with the rest of the class. A separate list of dates can be added
' to from a picker, pasted in or deleted from. Option Compare Text makes string comparisons here,
' such as the tab-name checks, ignore case.
Option Compare Text
Imports System
Imports System.Data

Imports System.Data.OleDb

Imports System.Text
Imports System.IO
Imports System.Collections.Generic
Partial Public Class Frm_ListToDelete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This handler and the other select-all handlers below all use the shared SelectAll and
    ''' UnSelectAll helpers, each on its own list.
    ''' </summary>
    Private Sub ChkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkSelectAll.CheckedChanged
        If ChkSelectAll.Checked Then
            SelectAll(lstSelFlds)
        Else
            UnSelectAll(lstSelFlds)
        End If
    End Sub

#Region "Character Fields"
    Private Sub ChkCharSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkCharSelectAll.CheckedChanged
        If ChkCharSelectAll.Checked Then
            SelectAll(lstCharSelFlds)
        Else
            UnSelectAll(lstCharSelFlds)
        End If
    End Sub

#End Region

#Region "Numeric Fields"
    Private Sub ChkNumSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkNumSelectAll.CheckedChanged
        If ChkNumSelectAll.Checked Then
            SelectAll(lstNumSelFlds)
        Else
            UnSelectAll(lstNumSelFlds)
        End If
    End Sub

#End Region

#Region "Date Fields"
    ''' <summary>
    ''' The date, numeric and character radio buttons all share this handler, and it reads the
    ''' Checked state to find which one was clicked. While Flag_Default is False, the click only
    ''' sets Flag_Default to True at the end, so tabs are swapped only from the next click on.
    ''' </summary>
    Private Sub Rb_DateType_Click(sender As System.Object, e As System.EventArgs) Handles Rb_DateType.Click, Rb_NumericType.Click, Rb_CharacterType.Click
        If Me.Flag_Default = False Then

        ElseIf Rb_DateType.Checked = True Then
            ' Leaving early when the requested page is already showing keeps the same page from
            ' being inserted a second time.
            If Flag_CurrentTab = "Date" Then Exit Sub

            ' Inserting the new page at index 0 moves the page that was showing to index 1, and
            ' RemoveAt(1) then drops it. The control therefore keeps exactly one visible page,
            ' provided it held one page before the swap.
            TabControl1.TabPages.Insert(0, Me.DateType)
            TabControl1.TabPages.RemoveAt(1)

            Flag_CurrentTab = "Date"
            ' The page switch has already happened, so the user sees the empty date page along
            ' with the notice. The early exit only skips resetting Flag_Default, which is already
            ' True on this path.
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        ElseIf Rb_CharacterType.Checked = True Then
            If Flag_CurrentTab = "Character" Then Exit Sub

            TabControl1.TabPages.Insert(0, Me.CharacterType)
            TabControl1.TabPages.RemoveAt(1)

            Flag_CurrentTab = "Character"

            If gCFStr.Count = 0 Then
                MessageBox.Show("No Character Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        ElseIf Rb_NumericType.Checked = True Then
            If Flag_CurrentTab = "Numeric" Then Exit Sub

            TabControl1.TabPages.Insert(0, Me.NumericType)
            TabControl1.TabPages.RemoveAt(1)

            Flag_CurrentTab = "Numeric"
            If gCFNum.Count = 0 Then
                MessageBox.Show("No Numeric Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

        End If

        Flag_Default = True

    End Sub
#End Region

#Region "DateType : Character Type System"

    ''' <summary>
    ''' The three character-source radio buttons share this handler. The user-input mode enables the
    ''' typing group and disables the workbook group. The other two modes enable the workbook group
    ''' and then reset the workbook and sheet combos.
    ''' </summary>
    Private Sub Radio_CharacterUserInput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Radio_CharacterUserInput.Click, Radio_CharacterFromWorkbooks.Click, Radio_CharacterFromLocations.Click
        If Radio_CharacterUserInput.Checked = True Then
            Grp_Character_RadioUserInput.Enabled = True
            Grp_Character_RadioWorkbooks.Enabled = False
        ElseIf Radio_CharacterFromWorkbooks.Checked = True Then
            Grp_Character_RadioWorkbooks.Enabled = True
        ElseIf Radio_CharacterFromLocations.Checked = True Then
            Grp_Character_RadioWorkbooks.Enabled = True
        End If

        ' In file mode the workbook combo is cleared, so it stays empty until
        ' Btn_BrowseCharacter_Click puts the chosen file's name into it.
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

            ' In open-workbooks mode the combo lists the name of every workbook open in the host
            ' application. Later handlers turn the chosen name back into a path through
            ' Workbooks.Item(name).FullName.
            For Each wk In Globals.ThisAddIn.Application.Workbooks
                cbo_WB_NameCharacter.Items.Add(wk.name)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Rejects blank or whitespace-only input. Otherwise it adds the text exactly as typed, without
    ''' trimming, unless a matching entry already exists.
    ''' </summary>
    Private Sub Btn_CharacterAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_CharacterAdd.Click
        Try
            If Txt_CharacterValue.Text = vbNullString Or Len(Txt_CharacterValue.Text.Trim) = 0 Then
                MessageBox.Show("Please enter the character value to add.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub

            End If
            Dim ct As Integer = 0

            For i As Integer = 0 To ListBox2.Items.Count - 1
                ' The comparison ignores case because of LCase, and Option Compare Text would
                ' ignore case anyway. For example, "abc" counts as a duplicate of "ABC". The loop
                ' counts matches, but only zero versus non-zero matters.
                If LCase(ListBox2.Items(i)) = LCase(Txt_CharacterValue.Text) Then
                    ct = ct + 1
                End If
            Next

            If ct <> 0 Then
                MessageBox.Show("Specified value is already available in the list", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ListBox2.Items.Add(Txt_CharacterValue.Text)
            End If
        Catch ex As Exception

        End Try

        ' This line is reached after a successful add or a duplicate notice. The blank case leaves
        ' through Exit Sub first, so the text box is not cleared in that case.
        Txt_CharacterValue.Text = vbNullString
    End Sub

    ''' <summary>
    ''' Adds one list entry per line of clipboard text and does not check for duplicates. For
    ''' example, the text "a" CR LF CR LF "b" LF splits into "a"+CR, CR, "b" and an empty piece.
    ''' Trim removes the CRs, so this adds "a", "Blanks" and "b", and the empty last piece is
    ''' skipped.
    ''' </summary>
    Private Sub Btn_CharacterPasteValues_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_CharacterPasteValues.Click
        Try

            Dim clipboarddata As String = Windows.Forms.Clipboard.GetText()
            ' Only trailing spaces are removed here. A trailing line feed still leaves an empty
            ' final piece, which the loop skips.
            clipboarddata = clipboarddata.TrimEnd(" ")
            Dim arr() As String = clipboarddata.Split(vbLf)

            For Each brr As String In arr
                If brr = vbNullString Then
                    Continue For
                ElseIf brr.Trim = vbNullString Then
                    ListBox2.Items.Add("Blanks")
                Else
                    ListBox2.Items.Add(brr.Trim)
                End If
            Next

        Catch exp As Exception
            MessageBox.Show(exp.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected items into a separate list before removing any of them. Removing items
    ''' while looping over SelectedItems would change that collection during the loop.
    ''' </summary>
    Private Sub Btn_CharacterDeleteValues_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_CharacterDeleteValues.Click
        Try
            Dim sb As New StringBuilder()
            Dim listOfSelectedItems As New List(Of Object)()
            For Each selItem In ListBox2.SelectedItems
                sb.Append(selItem.ToString())
                sb.AppendLine()
                listOfSelectedItems.Add(selItem)
            Next

            ' With nothing selected, sb is empty and Remove is called with a start of -1, which
            ' throws. The silent Catch then ends the handler and no items are removed.
            sb.Remove(sb.Length - 1, 1)

            For Each selItem In listOfSelectedItems
                ListBox2.Items.Remove(selItem)
            Next

        Catch exp As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Replaces ListBox2's contents with the distinct non-empty values of the chosen column. The
    ''' path is worked out again here from the current mode instead of reusing the value the combo
    ''' handlers stored.
    ''' </summary>
    Private Sub Btn_CharacterLoadValues_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_CharacterLoadValues.Click
        Try
            ListBox2.Items.Clear()
            If Radio_CharacterFromWorkbooks.Checked = True Then
                SelWBFilePath = Globals.ThisAddIn.Application.Workbooks.Item(cbo_WB_NameCharacter.Text).FullName
            Else
                SelWBFilePath = TextFilePath_Character.Text
            End If
            Try
                Dim FieldName As String = Nothing
                ' The sheet handler adds a type suffix such as " (C)" to each column name, and it
                ' must be stripped to get the real column name. If no field is selected,
                ' SelectedItem is Nothing and the resulting exception is shown by the outer Catch.
                FieldName = cbo_Fld_NameCharacter.SelectedItem.ToString
                FieldName = FieldName.Replace(" (C)", "")
                FieldName = FieldName.Replace(" (D)", "")
                FieldName = FieldName.Replace(" (N)", "")
                ' Names go inside square brackets in the query, so a name containing "]" would end
                ' the bracket early. Such a load is abandoned without any message, leaving the
                ' list cleared.
                If InStr(FieldName, "]") > 0 Or InStr(cbo_WS_NameCharacter.Tag, "]") > 0 Then Exit Sub
                ' The workbook is queried only when Svr_sCAAT_Active is False. Otherwise the list
                ' is just left cleared.
                If Svr_sCAAT_Active = False Then
                    Dim MyConnection As New OleDbConnection
                    Dim MyCommand As New OleDbCommand
                    MyConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & SelWBFilePath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                    MyConnection.Open()
                    Try
                        ' The sheet combo's Tag holds its sheet already quoted with its "$" suffix
                        ' by the sheet combo handler. HDR=YES makes the first row the column names. "is not
                        ' null" leaves empty cells out of the distinct list.
                        MyCommand = New OleDbCommand("Select distinct([" & FieldName & "]) from [" & cbo_WS_NameCharacter.Tag & "] where [" & FieldName & "] is not null", MyConnection)
                        Dim objReader As OleDbDataReader = MyCommand.ExecuteReader
                        While objReader.Read
                            ' Values are added as the objects the provider returns, not as
                            ' strings. Numbers or dates stored in a column read as text therefore
                            ' show with their own formatting.
                            ListBox2.Items.Add(objReader(0))
                        End While
                        objReader.Close()
                        MyCommand.Cancel()
                        MyConnection.Close()
                    Catch ex As Exception
                        MyConnection.Close()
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
    ''' Lets the user pick a workbook file. Its full path goes into TextFilePath_Character and
    ''' FileLocation, and only its file name goes into the workbook combo. For example,
    ''' C:\Data\Book1.xlsx shows as Book1.xlsx.
    ''' </summary>
    Private Sub Btn_BrowseCharacter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_BrowseCharacter.Click
        OpenFileDialog1.Title = "Please Select a File"
        OpenFileDialog1.InitialDirectory = "My Documents:\"
        OpenFileDialog1.Filter = "Excel files (*.xls,*.xlsx)|*.xls;*.xlsx"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            TextFilePath_Character.Text = OpenFileDialog1.FileName.ToString
            Dim strFullPath As String = TextFilePath_Character.Text
            Dim strArray() As String = strFullPath.Split("\") 'split the path
            Dim strFileName As String = strArray(strArray.Length - 1)
            ' FileLocation must be set before the combo selection below. Setting SelectedIndex
            ' raises the workbook combo's SelectedIndexChanged, and in file mode that handler
            ' reads FileLocation to open the file.
            FileLocation = strFullPath.ToString
            cbo_WB_NameCharacter.Items.Clear()
            cbo_WB_NameCharacter.Items.Add(strFileName)
            cbo_WB_NameCharacter.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Lists the sheets of the chosen workbook in the sheet combo and selects the first one, which
    ''' in turn raises the sheet handler. Any failure to resolve or open the workbook is swallowed
    ''' and leaves the sheet combo empty.
    ''' </summary>
    Private Sub cbo_WB_NameCharacter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_WB_NameCharacter.SelectedIndexChanged
        Dim connexcel As OleDbConnection = New OleDbConnection()
        Dim WSdt As DataTable = New DataTable()
        cbo_WS_NameCharacter.Items.Clear()
        SelWBFilePath = Nothing
        Try
            If cbo_WB_NameCharacter.Text <> vbNullString Then
                If Radio_CharacterFromWorkbooks.Checked = True Then
                    SelWBFilePath = Globals.ThisAddIn.Application.Workbooks.Item(cbo_WB_NameCharacter.Text).FullName
                Else
                    SelWBFilePath = FileLocation
                End If
                connexcel = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & SelWBFilePath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Try
                    connexcel.Open()
                    ' The Tables schema with no restrictions returns one row per sheet or named
                    ' range. TABLE_NAME carries the provider's form, such as Data$ or 'Sales
                    ' 2020$'.
                    WSdt = connexcel.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                    Dim i As Integer
                    For i = 0 To WSdt.Rows.Count - 1
                        Dim strWSName As String = WSdt.Rows(i)("TABLE_NAME").ToString
                        ' Schema rows whose name contains FilterDatabase are skipped, so they
                        ' never show up as sheets to pick.
                        If strWSName.Contains("FilterDatabase") Then
                            Continue For
                        End If

                        ' The order of these trims matters. For 'My Sheet$', the quotes come off
                        ' first to give My Sheet$, and then the $ comes off to give My Sheet.
                        ' Trimming the $ first would leave it behind the closing quote.
                        strWSName = strWSName.TrimStart("'")
                        strWSName = strWSName.TrimEnd("'")
                        strWSName = strWSName.TrimEnd("$")
                        cbo_WS_NameCharacter.Items.Add(strWSName.ToString)
                    Next
                    If cbo_WS_NameCharacter.Items.Count <> 0 Then
                        cbo_WS_NameCharacter.SelectedIndex = 0
                    End If
                Catch ex As Exception
                    connexcel.Close()
                End Try
                connexcel.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Lists the character-typed columns of the chosen sheet, each with a " (C)" suffix. It also
    ''' stores the provider form of the sheet name in the combo's Tag, and
    ''' Btn_CharacterLoadValues_Click uses that Tag in its query.
    ''' </summary>
    Private Sub cbo_WS_NameCharacter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_WS_NameCharacter.SelectedIndexChanged
        Dim connexcel As OleDbConnection = New OleDbConnection()
        Try
            Dim WSdt As DataTable = New DataTable()
            Dim FLDdt As DataTable = New DataTable()
            Dim i As Integer

            cbo_Fld_NameCharacter.Items.Clear()
            If Radio_CharacterFromWorkbooks.Checked = True Then
                SelWBFilePath = Globals.ThisAddIn.Application.Workbooks.Item(cbo_WB_NameCharacter.Text).FullName
            Else
                ' In file mode the path comes from the text box, which Btn_BrowseCharacter_Click
                ' fills with the same value as FileLocation.
                SelWBFilePath = TextFilePath_Character.Text
            End If
            connexcel = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & SelWBFilePath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            connexcel.Open()
            setabname = Nothing
            WSdt = connexcel.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            setabname = cbo_WS_NameCharacter.SelectedItem
            ' ACE sheet names need the form 'name$' when they hold a space, start with a digit, or
            ' contain the listed punctuation; otherwise plain name$. For example, "Sales 2020"
            ' becomes "'Sales 2020$'" and "Data" becomes "Data$". The result is kept in setabname and the combo's Tag
            ' for the value load.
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
            cbo_WS_NameCharacter.Tag = setabname
            ' The Columns schema is restricted by its third value, the table name, so only this
            ' sheet's columns come back. This works only if setabname exactly matches the
            ' provider's TABLE_NAME, including the quotes and the $.
            FLDdt = connexcel.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            ' The type test below reads the schema row of the sheet these columns belong to.
            For i = 0 To WSdt.Rows.Count - 1
                ' If no sheet row matches, i ends one past the last row. In that case the
                ' WSdt.Rows(i) lookup below throws into the Catch once a column exists, leaving
                ' the field combo empty.
                If FLDdt.Rows.Count > 0 AndAlso WSdt.Rows(i)("TABLE_NAME").ToString = FLDdt.Rows(0)("TABLE_NAME").ToString Then Exit For
            Next
            ' Columns are sorted by their DATA_TYPE code. Codes in the first group are listed as
            ' character fields. The other groups are skipped, and any code in no group is also
            ' left out, since nothing is added for it.
            For f = 0 To FLDdt.Rows.Count - 1
                If WSdt.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                    Dim dt = FLDdt.Rows(f)("DATA_TYPE")
                    If dt = 130 Or dt = 201 Or dt = 129 Or dt = 202 Then
                        cbo_Fld_NameCharacter.Items.Add(FLDdt.Rows(f)("COLUMN_NAME").ToString & " (C)")
                        Continue For
                    ElseIf dt = 3 Or dt = 4 Or dt = 2 Or dt = 14 Or dt = 5 Or dt = 131 Or dt = 16 Or dt = 21 Or dt = 19 Or dt = 18 Or dt = 17 Or dt = 20 Then
                        Continue For
                    ElseIf (dt = 7 Or dt = 133 Or dt = 135 Or dt = 131) Then
                        Continue For
                    ElseIf (dt = 6) Then

                    End If
                End If

            Next
            ' This close covers the normal path, and the Catch closes the connection on failure. A
            ' connection that never opened is closed without effect.
            connexcel.Close()
        Catch ex As Exception
            connexcel.Close()
        End Try
    End Sub
#End Region

#Region "Character_ListBox Controls"
    ''' <summary>
    ''' Rebuilds DataGridView2 with one row for each checked character field, with its five flag
    ''' columns all set to True. It runs on the select-all box's Click, which is raised after
    ''' CheckedChanged, and on every selection change in the field list.
    ''' </summary>
    Private Sub lstCharSelFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkCharSelectAll.Click, lstCharSelFlds.SelectedIndexChanged
        Me.DataGridView2.Rows.Clear()
        Dim ctr As Integer = 1

        For i As Integer = 0 To lstCharSelFlds.Items.Count - 1
            If lstCharSelFlds.GetItemChecked(i) = True Then
                ' Rows.Add returns the index of the new row, so ctr always points at the row just
                ' added. Its starting value of 1 is never used to address a row.
                ctr = DataGridView2.Rows.Add()
                DataGridView2.Rows.Item(ctr).Cells(0).Value = lstCharSelFlds.Items(i)
                DataGridView2.Rows.Item(ctr).Cells(1).Value = True
                DataGridView2.Rows.Item(ctr).Cells(2).Value = True
                DataGridView2.Rows.Item(ctr).Cells(3).Value = True
                DataGridView2.Rows.Item(ctr).Cells(4).Value = True
                DataGridView2.Rows.Item(ctr).Cells(5).Value = True
            End If
        Next
    End Sub

#End Region

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked Then
            SelectAll(Me.Lst_SelInputFld)
        Else
            UnSelectAll(Me.Lst_SelInputFld)
        End If
    End Sub

#Region "List Of Dates"
    ''' <summary>
    ''' Adds the picker's date to ListBox1 unless an equal date is already there.
    ''' </summary>
    Private Sub Btn_AddDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_DateAdd.Click
        Try
            Dim ct As Integer = 0

            For i As Integer = 0 To ListBox1.Items.Count - 1
                ' Only items that hold a date are compared; a pasted non-date string such as
                ' "Blanks" is skipped.
                If IsDate(ListBox1.Items.Item(i)) AndAlso CDate(ListBox1.Items.Item(i)) = CDate(DateTimePicker1.Value) Then
                    ct = ct + 1
                End If
            Next

            If ct <> 0 Then
                MessageBox.Show("Selected Date is already available in the list", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Converting the date to a short date string and back drops the time part, so the
                ' list holds a Date at midnight. The conversion uses the current culture's date
                ' format both ways.
                ListBox1.Items.Add(CDate(DateTimePicker1.Value.ToShortDateString))
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as the character paste. The entries stay as trimmed strings or "Blanks"
    ''' and are not converted to dates, which is why the date duplicate check tests them with
    ''' IsDate.
    ''' </summary>
    Private Sub Btn_DatePasteClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_DatePasteClipboard.Click
        Try


            Dim clipboarddata As String = Windows.Forms.Clipboard.GetText()
            clipboarddata = clipboarddata.TrimEnd(" ")
            Dim arr() As String = clipboarddata.Split(vbLf)

            For Each brr As String In arr
                If brr = vbNullString Then
                    Continue For
                ElseIf brr.Trim = vbNullString Then
                    ListBox1.Items.Add("Blanks")
                Else
                    ListBox1.Items.Add(brr.Trim)
                End If
            Next

        Catch exp As Exception
            MessageBox.Show(exp.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as the character delete. With nothing selected, the Remove call throws
    ''' and the silent Catch leaves the list unchanged.
    ''' </summary>
    Private Sub Btn_DateDeletes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Btn_DateDeletes.Click
        Try
            Dim sb As New StringBuilder()
            Dim listOfSelectedItems As New List(Of Object)()
            For Each selItem In ListBox1.SelectedItems
                sb.Append(selItem.ToString())
                sb.AppendLine()
                listOfSelectedItems.Add(selItem)
            Next

            sb.Remove(sb.Length - 1, 1)

            For Each selItem In listOfSelectedItems
                ListBox1.Items.Remove(selItem)
            Next

        Catch exp As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Both date-mode radio buttons share this handler. It shows either the holiday-list group or
    ''' the date-list group and hides the other, so only one date source is visible at a time.
    ''' </summary>
    Private Sub Rb_DateListOfDates_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_DateHolidayList.Click, Rb_DateListOfDates.Click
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

' Fills a form's date and numeric value lists from Excel workbooks, either ones open in the host
' Excel application or files picked from disk, by reading them through the ACE OLE DB provider
' with the first row taken as headers. Choosing a source radio button fills a workbook combo, a
' workbook selection lists that workbook's sheets and selects the first, and in the date section
' that selection builds a quoted table name into the sheet combo's Tag and lists date-typed
' columns. The load buttons then query the distinct non-null values of the chosen column into a
' list box. The numeric list can also be edited by hand by typing, pasting clipboard lines or
' deleting selected items. SelWBFilePath, FileLocation and setabname are shared between the
' handlers, and each handler opens its own connection instead of keeping one. Option Compare Text
' makes every string = and <> test in this file ignore case.
Option Compare Text
Imports Excel_ = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb

Partial Public Class Frm_ListToDelete
    Inherits System.Windows.Forms.Form

#Region "Listed Values"

    ''' <summary>
    ''' Depends on the earlier handlers having run: CboWS_Name_Date.Tag must already hold the
    ''' bracket-ready sheet name and Cbo_FldName_Date must have a selected item, or the query cannot
    ''' be built.
    ''' </summary>
    Private Sub Btn_Date_LoadFldValue_Click(sender As Object, e As EventArgs) Handles Btn_Date_LoadFldValue.Click

        Try
            ' Clear list box
            ListBox1.Items.Clear()
            ' Location where file needs to be stored - SELECTED WB
            If RadioExcel_Date.Checked = True Then
                ' Workbooks(name) throws if no open workbook has that name. The outer Try then
                ' shows the error, and the list stays empty because it was cleared first. The
                ' provider opens the file at FullName, so it reads the saved file, not unsaved
                ' changes.
                SelWBFilePath = Globals.ThisAddIn.Application.Workbooks(CBoWB_Name_Date.Text).FullName
            Else : SelWBFilePath = TextFilePath.Text
            End If
            Try
                Dim FieldName As String = Nothing
                ' With no field selected, SelectedItem is Nothing and ToString throws, so the
                ' middle Catch shows the message and ListBox1 stays empty.
                FieldName = Cbo_FldName_Date.SelectedItem.ToString()
                ' Replace field types with blank characters so query can run and Unique values can be retrived
                FieldName = FieldName.Replace(" (C)", "")
                ' Removes the suffix that the sheet handler appended to the column name, so that
                ' for example "Invoice Date (D)" becomes the real header "Invoice Date".
                FieldName = FieldName.Replace(" (D)", "")
                FieldName = FieldName.Replace(" (N)", "")
                ' When Svr_sCAAT_Active is True nothing is queried, and the list is left cleared.
                If Svr_sCAAT_Active = False Then

                    ' Open a connection with New method
                    Dim objConnection As New OleDbConnection
                    Dim objCommand As New OleDbCommand
                    ' HDR=YES makes the provider treat the first sheet row as column names, which
                    ' is why the bare header text can be used as a column in the query.
                    objConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & SelWBFilePath & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                    objConnection.Open()
                    Try
                        'Query to restrict null or blank values
                        objCommand = New OleDbCommand("Select distinct([" & FieldName & "]) from [" & CboWS_Name_Date.Tag & "] where [" & FieldName & "] is not null", objConnection)
                        ' Each row returned holds one distinct value of the column, and the value
                        ' is added as its raw object, such as a Date, rather than as text.
                        Dim oledbdrPatterns As OleDbDataReader = objCommand.ExecuteReader()
                        While oledbdrPatterns.Read()
                            ListBox1.Items.Add(oledbdrPatterns(0))
                        End While
                        oledbdrPatterns.Close()
                        ' The reader is closed before the connection, and the Catch closes the
                        ' connection as well, so a failing query does not leave the file open.
                        objCommand.Cancel()
                        objConnection.Close()
                    Catch ex As Exception
                        objConnection.Close()
                        MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Try
                End If

            Catch ex As Exception
                ' Catches failures before the query runs, such as a missing field selection or a
                ' file that the provider cannot open.
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

#Region "Location or workbooks radio button selection relating the date field"

    ''' <summary>
    ''' Lets the user pick a workbook file from disk for the date section and puts it in the
    ''' workbook combo as the only entry.
    ''' </summary>
    Private Sub BrowseBtn_Click(sender As Object, e As EventArgs) Handles Btn_BrowseDate.Click
        OpenFileDialog1.Title = "Please Select a File"
        OpenFileDialog1.InitialDirectory = "My Documents:\"
        OpenFileDialog1.Filter = "Excel files (*.xls,*.xlsx)|*.xls;*.xlsx"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextFilePath.Text = OpenFileDialog1.FileName.ToString()
            'Update FileName and FilePath variables with the newly selected file name and its location
            Dim strFilePath As String = TextFilePath.Text
            ' Splitting on backslashes and taking the last piece gives only the file name, so
            ' "C:\Data\Book1.xlsx" shows as "Book1.xlsx", while the full path goes to TextFilePath
            ' and FileLocation.
            Dim strFile() As String = strFilePath.Split("\"c)
            Dim FilePath As String = strFile(strFile.Length - 1)
            ' FileLocation must be set before SelectedIndex changes below, because that change
            ' raises CBoWB_Name_Date_SelectedIndexChanged, which reads FileLocation in location
            ' mode. Btn_BrowseNumeric_Click writes FileLocation too, so it holds whichever file
            ' was browsed last.
            FileLocation = strFilePath.ToString
            CBoWB_Name_Date.Items.Clear()
            CBoWB_Name_Date.Items.Add(FilePath)
            CBoWB_Name_Date.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all three date source radio buttons. Both workbook modes enable the
    ''' workbook group, and only user input disables it.
    ''' </summary>
    Private Sub Radio_UserInput_Date_Click(sender As Object, e As EventArgs) Handles Radio_UserInput_Date.Click, RadioExcel_Date.Click, RadioLocation_Date.Click
        If Radio_UserInput_Date.Checked = True Then
            Grp_Date_RadioUserInput.Enabled = True
            Grp_Date_RadioWorkbooks.Enabled = False
        Else
            If RadioExcel_Date.Checked = True Then
                Grp_Date_RadioWorkbooks.Enabled = True
            ElseIf RadioLocation_Date.Checked = True Then
                Grp_Date_RadioWorkbooks.Enabled = True
            End If
        End If

        If RadioLocation_Date.Checked = True Then
            Btn_BrowseDate.Visible = True
            TextFilePath.Visible = True
            ' Switching to location mode drops any workbook and sheet entries from the other mode,
            ' so a file has to be browsed again.
            CBoWB_Name_Date.Items.Clear()
            CboWS_Name_Date.Items.Clear()
        End If

        ' Updating Excel Workbook names in Combobox
        If RadioExcel_Date.Checked = True Then
            CBoWB_Name_Date.Items.Clear()
            Btn_BrowseDate.Visible = False
            TextFilePath.Visible = False
            ' Lists the Name of each workbook open in the host Excel application, and the other
            ' handlers later look those names up through Workbooks(name).
            For Each Wb In Globals.ThisAddIn.Application.Workbooks
                CBoWB_Name_Date.Items.Add(Wb.name)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lists the sheets of the chosen workbook, then selects the first sheet, which raises
    ''' CboWS_Name_Date_SelectedIndexChanged and fills the date field list.
    ''' </summary>
    Private Sub CBoWB_Name_Date_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CBoWB_Name_Date.SelectedIndexChanged
        ' Open a connection with New method
        Dim objConnection As New OleDbConnection
        Dim SchemaTable As New DataTable
        CboWS_Name_Date.Items.Clear()
        ' Resetting the path means a failed or empty selection never leaves the previous
        ' workbook's path behind.
        SelWBFilePath = Nothing
        Try
            ' In Visual Basic an empty string compares equal to Nothing, so this skips both a
            ' cleared combo and an empty text.
            If CBoWB_Name_Date.Text <> Nothing Then ' Get the worksheet names only on the valid selections of Excel workbook name
                If RadioExcel_Date.Checked = True Then
                    SelWBFilePath = Globals.ThisAddIn.Application.Workbooks(CBoWB_Name_Date.Text).FullName
                Else : SelWBFilePath = FileLocation
                End If
                objConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & SelWBFilePath & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                Try
                    objConnection.Open()
                    ' The Tables schema rows name both worksheets and named ranges, and worksheet
                    ' names end in "$", quoted when needed, for example 'My Sheet$'.
                    SchemaTable = objConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                    For i As Integer = 0 To SchemaTable.Rows.Count - 1   'To get SHEET NAMES from the Excel extraction file
                        Dim Name As String
                        Name = SchemaTable.Rows(i)("TABLE_NAME").ToString
                        ' Rows whose name contains "FilterDatabase" are the hidden ranges that
                        ' Excel creates for AutoFilter, not sheets, so they are skipped.
                        If Name.Contains("FilterDatabase") Then
                        Else
                            ' Strips the quotes and the trailing "$", so 'My Sheet$' is shown as
                            ' My Sheet and Data$ as Data.
                            Name = Name.TrimStart("'")
                            Name = Name.TrimEnd("'")
                            Name = Name.TrimEnd("$")
                            CboWS_Name_Date.Items.Add(Name.ToString)
                        End If
                    Next
                    ' Pick up the initial WB details
                    If CboWS_Name_Date.Items.Count <> 0 Then
                        CboWS_Name_Date.SelectedIndex = 0
                    End If
                Catch ex As Exception
                    ' Errors from opening or reading the schema only close the connection, so the
                    ' sheet combo is left empty with no message.
                    objConnection.Close()
                End Try
                objConnection.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns the selected sheet name into the provider's table name, stores it in
    ''' CboWS_Name_Date.Tag for the load query, and lists that sheet's date-typed columns with a "
    ''' (D)" suffix.
    ''' </summary>
    Private Sub CboWS_Name_Date_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboWS_Name_Date.SelectedIndexChanged
        Dim objSheetConnection As New OleDbConnection
        Try
            Dim dtSheet As DataTable
            Dim dtColumns As DataTable
            Dim i As Integer
            dtSheet = New DataTable
            dtColumns = New DataTable
            ' Clear the date field combo box
            Cbo_FldName_Date.Items.Clear()
            ' GET THE SELECTED WB PATH 
            If RadioExcel_Date.Checked = True Then
                SelWBFilePath = Globals.ThisAddIn.Application.Workbooks(CBoWB_Name_Date.Text).FullName
            Else : SelWBFilePath = TextFilePath.Text
            End If
            ' OPEN A CONNECTION WITH SELECTED WB/WS
            objSheetConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & SelWBFilePath & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
            objSheetConnection.Open()
            ' The Tables schema is read into dtSheet so that the column loop below can check that
            ' the chosen table is a worksheet.
            GlobalVariable1.setabname = Nothing
            'GET THE SELECTED DATA TABLE DETAILS
            dtSheet = objSheetConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
            ' GET THE SELECTED WS NAME
            setabname = CboWS_Name_Date.SelectedItem

            'DATE PROPERTY EDITED
            If setabname.Contains(" ") Then
                ' Names with a space, a leading digit or symbol, or any of the listed punctuation
                ' are wrapped as 'name$', and all other names become name$. For example "My Sheet"
                ' gives 'My Sheet$', "2019" gives '2019$' and "Data" gives Data$.
                setabname = "'" & setabname & "$'"
            ElseIf ((setabname.StartsWith("0")) Or (setabname.StartsWith("1")) Or (setabname.StartsWith("2")) Or (setabname.StartsWith("3")) Or (setabname.StartsWith("4")) Or (setabname.StartsWith("5")) Or (setabname.StartsWith("6")) Or (setabname.StartsWith("7")) Or (setabname.StartsWith("8")) Or (setabname.StartsWith("9"))) Then
                setabname = "'" & setabname & "$'"
            ElseIf ((setabname.StartsWith("@")) Or (setabname.StartsWith("!")) Or (setabname.StartsWith("#")) Or (setabname.StartsWith("$")) Or (setabname.StartsWith("%")) Or (setabname.StartsWith("^")) Or (setabname.StartsWith("&")) Or (setabname.StartsWith("*")) Or (setabname.StartsWith("`"))) Then
                setabname = "'" & setabname & "$'"
            ElseIf ((setabname.Contains("-")) Or (setabname.Contains(".")) Or (setabname.Contains(",")) Or (setabname.Contains("@")) Or (setabname.Contains("!")) Or (setabname.Contains("#")) Or (setabname.Contains("$")) Or (setabname.Contains("%")) Or (setabname.Contains("^")) Or (setabname.Contains("&")) Or (setabname.Contains("*")) Or (setabname.Contains("`"))) Then
                setabname = "'" & setabname & "$'"
                'DATE PROPERTY EDITED
            Else : setabname = setabname + "$"
            End If
            ' The Tag carries the formatted name to Btn_Date_LoadFldValue_Click, which puts it
            ' inside square brackets in its query.
            CboWS_Name_Date.Tag = setabname
            ' GET SELECT SHEET'S COLUMNS DETAILS
            dtColumns = objSheetConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            ' The type test below reads the schema row of the sheet these columns belong to.
            For i = 0 To dtSheet.Rows.Count - 1
                ' Leaves i on the dtSheet row whose TABLE_NAME matches the columns' table. If no
                ' row matches while columns exist, i ends one past the last row, the lookup below
                ' throws, and the Catch leaves the field list empty.
                If dtColumns.Rows.Count > 0 AndAlso dtSheet.Rows(i)("TABLE_NAME").ToString = dtColumns.Rows(0)("TABLE_NAME").ToString Then Exit For
            Next
            ' CHECK EACH COLUMN & ADD IT TO THE LIST IF ONLY TEXT/CHARACTER/NUMERIC/DATE
            For j As Integer = 0 To dtColumns.Rows.Count - 1

                ' Columns are only listed when the matched table is of type TABLE, which is how
                ' worksheets are reported.
                If dtSheet.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                    Dim Type As Object
                    Type = dtColumns.Rows(j)("DATA_TYPE")
                    ' DATA_TYPE holds the OLE DB type code of each column. The first two branches
                    ' and the last one add nothing, and 131 is matched in the second branch first,
                    ' so only 7, 133 and 135 reach the add below.
                    If (Type = 130 OrElse Type = 201 OrElse Type = 129 OrElse Type = 202) Then
                    ElseIf (Type = 3 OrElse Type = 4 OrElse Type = 2 OrElse Type = 14 OrElse Type = 5 OrElse Type = 131 OrElse Type = 16 OrElse Type = 21 OrElse Type = 19 OrElse Type = 18 OrElse Type = 17 OrElse Type = 20) Then
                    ElseIf (Type = 7 OrElse Type = 133 OrElse Type = 135 OrElse Type = 131) Then
                        Cbo_FldName_Date.Items.Add(dtColumns.Rows(j)("COLUMN_NAME").ToString + " (D)")
                    ElseIf (Type = 6) Then
                    End If
                End If
            Next
            ' CLOSE THE CONNECTION
            objSheetConnection.Close()
        Catch ex As Exception
            ' Any failure while building the field list only closes the connection, with no
            ' message shown.
            objSheetConnection.Close()
        End Try

    End Sub

#End Region


    ''' <summary>
    ''' Rebuilds the grid from the checked fields whenever the selection changes or Select All is
    ''' clicked. Each checked field gets one row, with its name in the first cell and the five
    ''' following cells set to True.
    ''' </summary>
    Private Sub lstSelFlds_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSelectAll.Click, lstSelFlds.SelectedIndexChanged
        DataGridView1.Rows.Clear()
        Dim Index As Integer = 1
        For I As Integer = 0 To lstSelFlds.Items.Count - 1
            If lstSelFlds.GetItemChecked(I) Then
                ' Rows.Add returns the index of the new row, which replaces the starting value of
                ' Index before it is used.
                Index = DataGridView1.Rows.Add()
                DataGridView1.Rows(Index).Cells(0).Value = lstSelFlds.Items(I)
                DataGridView1.Rows(Index).Cells(1).Value = True
                DataGridView1.Rows(Index).Cells(2).Value = True
                DataGridView1.Rows(Index).Cells(3).Value = True
                DataGridView1.Rows(Index).Cells(4).Value = True
                DataGridView1.Rows(Index).Cells(5).Value = True

            End If
        Next
    End Sub

    ''' <summary>
    ''' This is the numeric counterpart of Radio_UserInput_Date_Click, with the same enable, clear
    ''' and fill rules applied to the numeric controls.
    ''' </summary>
    Private Sub Radio_NumericUserInput_Click(sender As Object, e As EventArgs) Handles Radio_NumericUserInput.Click, Radio_NumericFromWorkbooks.Click, Radio_NumericFromLocations.Click
        If Radio_NumericUserInput.Checked = True Then
            Grp_Numeric_RadioUserInput.Enabled = True
            Grp_Numeric_RadioWorkbooks.Enabled = False
        Else
            If Radio_NumericFromWorkbooks.Checked = True Then
                Grp_Numeric_RadioWorkbooks.Enabled = True
            ElseIf Radio_NumericFromLocations.Checked = True Then
                Grp_Numeric_RadioWorkbooks.Enabled = True
            End If
        End If

        If Radio_NumericFromLocations.Checked = True Then
            Btn_BrowseNumeric.Visible = True
            TextFilePath_Numeric.Visible = True
            cbo_WB_NameNumeric.Items.Clear()
            cbo_WS_NameNumeric.Items.Clear()

        End If

        ' Updating Excel Workbook names in Combobox
        If Radio_NumericFromWorkbooks.Checked = True Then
            cbo_WB_NameNumeric.Items.Clear()
            Btn_BrowseNumeric.Visible = False
            TextFilePath_Numeric.Visible = False
            For Each Wb In Globals.ThisAddIn.Application.Workbooks
                cbo_WB_NameNumeric.Items.Add(Wb.name)
            Next
        End If

    End Sub

    Private Sub Btn_NumericAdd_Click(sender As Object, e As EventArgs) Handles Btn_NumericAdd.Click
        Try
            ' Input that is empty or only spaces is refused with a message and is not added.
            If Txt_NumericValue.Text = Nothing Or Len(Txt_NumericValue.Text.Trim) = 0 Then
                Dim Msg As String
                Msg = "Please enter the numeric value to add."
                Dim Title As String = "eCAAT"
                Dim Buttons As MessageBoxButtons = MessageBoxButtons.OK
                MessageBox.Show(Msg, Title, Buttons, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim Duplicate As Integer = 0
            For i As Integer = 0 To ListBox3.Items.Count - 1   'To Check whether any duplicate item is available on the selected field.
                ' The list is searched case-insensitively, so a value equal to an item already
                ' listed is reported instead of added again.
                If LCase(ListBox3.Items(i)) = LCase(Txt_NumericValue.Text) Then
                    Duplicate = Duplicate + 1
                End If
            Next
            ' The count is used as a Boolean, so any match greater than zero counts as a
            ' duplicate.
            If Duplicate Then
                Dim Msg As String
                Msg = "Specified value is already available in the list"
                Dim Title As String = "eCAAT"
                Dim Buttons As MessageBoxButtons = MessageBoxButtons.OK
                MessageBox.Show(Msg, Title, Buttons, MessageBoxIcon.Information)
            Else : ListBox3.Items.Add(Txt_NumericValue.Text)
            End If
        Catch ex As Exception
        End Try
        ' The text box is cleared on every path past the empty check, including after a duplicate
        ' or a swallowed error.
        Txt_NumericValue.Text = Nothing
    End Sub

    Private Sub Btn_NumericPasteValues_Click(sender As Object, e As EventArgs) Handles Btn_NumericPasteValues.Click
        Try
            Dim ClipBoardValues As String = Clipboard.GetText()
            ClipBoardValues = ClipBoardValues.TrimEnd(" "c)
            ' The text is split on line feeds, so lines copied from Excel keep a trailing carriage
            ' return, which Trim removes. For example "5\r\n\r\n 7\r\n" gives "5", then "Blanks"
            ' for the empty line, then "7", and the final empty piece is skipped.
            Dim strArray() As String = ClipBoardValues.Split(ControlChars.Lf)
            For Each word As String In strArray
                ' An empty piece equals Nothing and is skipped, while a piece that is only
                ' whitespace is added as the word "Blanks".
                If word = Nothing Then
                ElseIf word.Trim = Nothing Then
                    ListBox3.Items.Add("Blanks")
                Else : ListBox3.Items.Add(word.Trim)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub Btn_NumericDeleteValues_Click(sender As Object, e As EventArgs) Handles Btn_NumericDeleteValues.Click
        Try
            Dim x As New System.Text.StringBuilder
            ' The selected items are copied into a separate list first, because removing items
            ' changes SelectedItems while it is being enumerated.
            Dim LstItms As New List(Of Object)
            For Each Itm In ListBox3.SelectedItems
                x.Append(Itm.ToString)
                x.AppendLine()
                LstItms.Add(Itm)
            Next
            x.Remove(x.Length - 1, 1)
            For Each Itm In LstItms
                ListBox3.Items.Remove(Itm)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as Btn_Date_LoadFldValue_Click, but for the numeric controls. It reads the
    ''' table name from cbo_WS_NameNumeric.Tag and the column from cbo_Fld_NameNumeric, and fills
    ''' ListBox3.
    ''' </summary>
    Private Sub Btn_NumericLoadValues_Click(sender As Object, e As EventArgs) Handles Btn_NumericLoadValues.Click
        Try
            ' CLEAR NUMERIC VALUES LIST BOX
            ListBox3.Items.Clear()
            ' LOCATION WHERE FILE NEEDS TO BE STORED - SELECTED WB
            If Radio_NumericFromWorkbooks.Checked = True Then
                SelWBFilePath = Globals.ThisAddIn.Application.Workbooks(cbo_WB_NameNumeric.Text).FullName
            Else : SelWBFilePath = TextFilePath_Numeric.Text
            End If

            Try
                Dim FieldName As String = Nothing
                FieldName = cbo_Fld_NameNumeric.SelectedItem.ToString()
                ' Replace field types with blank characters so query can run and Unique values can be retrived
                FieldName = FieldName.Replace(" (C)", "")
                FieldName = FieldName.Replace(" (D)", "")
                FieldName = FieldName.Replace(" (N)", "")

                ' When Svr_sCAAT_Active is True nothing is loaded, and ListBox3 stays cleared.
                If Svr_sCAAT_Active = False Then

                    ' Open a connection with New method
                    Dim objConnection As New OleDbConnection
                    Dim objCommand As New OleDbCommand
                    objConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & SelWBFilePath & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                    objConnection.Open()
                    Try
                        'Query to restrict null or blank values
                        objCommand = New OleDbCommand("Select distinct([" & FieldName & "]) from [" & cbo_WS_NameNumeric.Tag & "] where [" & FieldName & "] is not null", objConnection)
                        Dim oledbdrPatterns As OleDbDataReader = objCommand.ExecuteReader()
                        While oledbdrPatterns.Read()
                            ListBox3.Items.Add(oledbdrPatterns(0))
                        End While
                        oledbdrPatterns.Close()
                        objCommand.Cancel()
                        objConnection.Close()
                    Catch ex As Exception
                        objConnection.Close()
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
    ''' Works like BrowseBtn_Click, but fills TextFilePath_Numeric and the numeric workbook combo.
    ''' </summary>
    Private Sub Btn_BrowseNumeric_Click(sender As Object, e As EventArgs) Handles Btn_BrowseNumeric.Click
        OpenFileDialog1.Title = "Please Select a File"
        OpenFileDialog1.InitialDirectory = "My Documents:\"
        OpenFileDialog1.Filter = "Excel files (*.xls,*.xlsx)|*.xls;*.xlsx"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True

        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextFilePath_Numeric.Text = OpenFileDialog1.FileName.ToString()
            'Update FileName and FilePath variables with the newly selected file name and its location
            Dim strFilePath As String = TextFilePath_Numeric.Text
            Dim strFile() As String = strFilePath.Split("\"c)
            Dim FilePath As String = strFile(strFile.Length - 1)
            ' Setting FileLocation first matters because the SelectedIndex change below raises
            ' cbo_WB_NameNumeric_SelectedIndexChanged, which reads FileLocation outside
            ' open-workbook mode.
            FileLocation = strFilePath.ToString
            cbo_WB_NameNumeric.Items.Clear()
            cbo_WB_NameNumeric.Items.Add(FilePath)
            cbo_WB_NameNumeric.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Works like CBoWB_Name_Date_SelectedIndexChanged. It lists the chosen workbook's sheets
    ''' without the quotes, the "$" and the FilterDatabase entries, and selects the first sheet.
    ''' </summary>
    Private Sub cbo_WB_NameNumeric_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_WB_NameNumeric.SelectedIndexChanged
        ' Open a connection with New method
        Dim objConnection As New OleDbConnection
        Dim SchemaTable As New DataTable
        cbo_WS_NameNumeric.Items.Clear()
        SelWBFilePath = Nothing
        Try
            If cbo_WB_NameNumeric.Text <> Nothing Then ' Get the worksheet names only on the valid selections of Excel workbook name
                If Radio_NumericFromWorkbooks.Checked = True Then
                    SelWBFilePath = Globals.ThisAddIn.Application.Workbooks(cbo_WB_NameNumeric.Text).FullName
                Else : SelWBFilePath = FileLocation
                End If
                objConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & SelWBFilePath & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34))
                Try
                    objConnection.Open()
                    SchemaTable = objConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                    For i As Integer = 0 To SchemaTable.Rows.Count - 1   'To get SHEET NAMES from the Excel extraction file
                        Dim Name As String
                        Name = SchemaTable.Rows(i)("TABLE_NAME").ToString
                        If Name.Contains("FilterDatabase") Then
                        Else
                            Name = Name.TrimStart("'")
                            Name = Name.TrimEnd("'")
                            Name = Name.TrimEnd("$")
                            cbo_WS_NameNumeric.Items.Add(Name.ToString)
                        End If
                    Next
                    ' Pick up the initial WB details
                    If cbo_WS_NameNumeric.Items.Count <> 0 Then
                        ' Selecting the first sheet raises the numeric sheet combo's
                        ' SelectedIndexChanged event, so the sheet-dependent controls update
                        ' without a click.
                        cbo_WS_NameNumeric.SelectedIndex = 0
                    End If
                Catch ex As Exception
                    ' Errors from opening or reading the schema are swallowed, so the sheet combo
                    ' is simply left empty.
                    objConnection.Close()
                End Try
                objConnection.Close()
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region


End Class

' Drives the worksheet-comparison form. The first workbook is always one of the workbooks open in
' Excel; the second is either an open workbook or a file picked with the browse button. Picking a
' workbook lists its sheets by reading the ACE OLE DB table schema and stripping the quotes and
' trailing $ from each name. Picking a sheet in the first list fills the index-field checklist and
' Pri_SelFieldOrder. BrowseBtn_Click must set FileLocation before it selects the file name,
' because the second workbook's selection handler reads FileLocation when RadioExcel is not
' checked. Text compare makes the = string tests here, such as the AVSheet and "TABLE" checks,
' ignore case.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_CompareSheets_Changes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The panel's visibility follows the check box state, which has already been toggled by the
    ''' time Click is raised.
    ''' </summary>
    Private Sub CheckChangedHighlight_Click(sender As Object, e As EventArgs) Handles Chk_ChangedHighlight.Click
        If Chk_ChangedHighlight.Checked = True Then
            Panel_Changed.Visible = True
        Else
            Panel_Changed.Visible = False
        End If
    End Sub
    Private Sub CheckUnChangedHighlight_Click(sender As Object, e As EventArgs) Handles Chk_UnChangedHighlight.Click
        If Chk_UnChangedHighlight.Checked = True Then
            Panel_NotChanged.Visible = True
        Else
            Panel_NotChanged.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Resets the modified flag to the string "False", then turns Excel alerts and screen redraw
    ''' back on so the host application is left responsive after the form closes.
    ''' </summary>
    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        GlobalVariable1.SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' The first product flag that is set picks the help file and topic, so the order of these
    ''' tests decides which help file opens when more than one flag is set.
    ''' </summary>
    Private Sub Help_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
        If eCAAT_BI_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "CompareSheet.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "CompareSheet.html")
        ElseIf eCAAT_Pro_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "CompareWorksheets.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ByWorksheets.html")
        End If
    End Sub
    ''' <summary>
    ''' SelWBFilePath is cleared first, so a failed lookup leaves no path from an earlier selection
    ''' behind.
    ''' </summary>
    Private Sub ComboWorkBookName2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboWorkBookName2.SelectedIndexChanged
        'GET SHEET NAME FROM SELECTED WORKBOOK  
        Dim SelWorkBookPath As String
        Dim oledbConn As New OleDbConnection()
        Dim dt As New DataTable()
        ComboSheetName2.Items.Clear()
        SelWBFilePath = Nothing
        Try
            If ComboWorkBookName2.Text <> Nothing Then
                If RadioExcel.Checked Then
                    SelWorkBookPath = Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName2.Text).FullName
                    SelWBFilePath = SelWorkBookPath
                Else
                    SelWorkBookPath = FileLocation
                    SelWBFilePath = SelWorkBookPath
                End If
                ' HDR=YES makes the provider treat each sheet's first row as column names.
                oledbConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & SelWorkBookPath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Try
                    ' lst and MySource are emptied so the autocomplete list holds only this
                    ' workbook's sheets.
                    lst.Clear()
                    MySource.Clear()
                    oledbConn.Open()
                    dt = oledbConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                    For i As Integer = 0 To dt.Rows.Count - 1
                        ' Example: a schema name of 'My Sheet$' loses its leading quote, then its
                        ' trailing quote, then the $, giving My Sheet.
                        Dim SheetName As String = dt.Rows(i)("TABLE_NAME").ToString()
                        If SheetName.Contains("FilterDatabase") = False Then
                            SheetName = SheetName.TrimStart("'"c)
                            SheetName = SheetName.TrimEnd("'"c)
                            SheetName = SheetName.TrimEnd("$"c)
                            ComboSheetName2.Items.Add(SheetName.ToString)
                            lst.Add(SheetName.ToString)
                        End If
                    Next
                    ' A failure while setting up autocomplete is ignored; the sheet list is still
                    ' filled.
                    Try
                        MySource.AddRange(lst.ToArray)
                        ComboSheetName2.AutoCompleteCustomSource = MySource
                        ComboSheetName2.AutoCompleteMode = AutoCompleteMode.SuggestAppend
                        ComboSheetName2.AutoCompleteSource = AutoCompleteSource.CustomSource
                    Catch ex As Exception

                    End Try
                    ' The first sheet is preselected only when at least one sheet was found.
                    If ComboSheetName2.Items.Count <> 0 Then
                        ComboSheetName2.SelectedIndex = 0
                    End If
                Catch ex As Exception
                    ' Close is called here and again after the Try; calling Close on a connection
                    ' that is already closed does not throw.
                    oledbConn.Close()
                    MessageBox.Show(ex.Message)
                End Try
                oledbConn.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Switching to file mode shows the path controls and empties both lists, so no names from open
    ''' workbooks are left behind.
    ''' </summary>
    Private Sub RadioLocation_CheckedChanged(sender As Object, e As EventArgs) Handles RadioLocation.CheckedChanged
        If RadioLocation.Checked = True Then
            BrowseBtn.Visible = True
            TextFilePath.Visible = True
            ComboWorkBookName2.Items.Clear()
            ComboSheetName2.Items.Clear()
        End If
    End Sub
    Private Sub RadioExcel_CheckedChanged(sender As Object, e As EventArgs) Handles RadioExcel.CheckedChanged
        If RadioExcel.Checked = True Then
            BrowseBtn.Visible = False
            TextFilePath.Visible = False
            ' Each open workbook's name is read late-bound and appended to the second workbook
            ' list.
            For Each wb In Globals.ThisAddIn.Application.Workbooks
                ComboWorkBookName2.Items.Add(wb.name)
            Next
        End If
    End Sub
    Private Sub BrowseBtn_Click(sender As Object, e As EventArgs) Handles BrowseBtn.Click
        OpenFileDialog1.Title = "Please Select a File"
        OpenFileDialog1.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        OpenFileDialog1.Filter = "Excel files (*.xls,*.xlsx)|*.xls;*.xlsx"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.FileName = ""
        ' Example: C:\Data\Book1.xlsx split on the backslash gives Book1.xlsx as its last part,
        ' which becomes the only item in the list.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TextFilePath.Text = OpenFileDialog1.FileName.ToString
            Dim filePath As String = TextFilePath.Text
            Dim parts As String() = filePath.Split("\")
            Dim fileName As String = parts(parts.Length - 1)
            ' FileLocation must be set before SelectedIndex changes, because that change raises
            ' the selection handler, which opens FileLocation.
            FileLocation = filePath.ToString
            ComboWorkBookName2.Items.Clear()
            ComboWorkBookName2.Items.Add(fileName)
            ' Clear resets the index to -1, so setting it to 0 always raises the selection event,
            ' even when the same file is picked again.
            ComboWorkBookName2.SelectedIndex = 0
        End If

    End Sub
    Private Sub RB_DisplayNewSheet_CheckedChanged(sender As Object, e As EventArgs) Handles RB_DisplayNewSheet.CheckedChanged
    End Sub
    Private Sub Rb_DisplayBothSheets_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_DisplayBothSheets.CheckedChanged
    End Sub
    Private Sub ComboWorkBookName1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboWorkBookName1.SelectedIndexChanged
        'GET SHEET NAME FROM SELECTED WORKBOOK  
        Dim SelWorkBookPath As String
        Dim oledbConn As New OleDbConnection()
        Dim dt As New DataTable()
        ComboSheetName1.Items.Clear()
        SelWBFilePath = Nothing
        Try
            If ComboWorkBookName1.Text <> Nothing Then
                ' The first workbook is always looked up among the workbooks open in Excel.
                SelWorkBookPath = Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName1.Text).FullName
                SelWBFilePath = SelWorkBookPath
                oledbConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & SelWorkBookPath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Try
                    oledbConn.Open()
                    dt = oledbConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                    For i As Integer = 0 To dt.Rows.Count - 1
                        Dim SheetName As String = dt.Rows(i)("TABLE_NAME").ToString()
                        If SheetName.Contains("FilterDatabase") = False Then
                            SheetName = SheetName.TrimStart("'"c)
                            SheetName = SheetName.TrimEnd("'"c)
                            SheetName = SheetName.TrimEnd("$"c)
                            ComboSheetName1.Items.Add(SheetName.ToString)
                        End If
                    Next
                    If ComboSheetName1.Items.Count <> 0 Then
                        ComboSheetName1.SelectedIndex = 0
                    End If
                Catch ex As Exception
                    oledbConn.Close()
                    MessageBox.Show(ex.Message)
                End Try
                oledbConn.Close()
            End If
            ' If a sheet matches AVSheet, ignoring case, it replaces the first-sheet choice, so
            ' the sheet selection handler runs twice.
            For h = 0 To ComboSheetName1.Items.Count - 1
                If ComboSheetName1.Items(h).ToString = AVSheet Then
                    ComboSheetName1.SelectedIndex = h
                    Exit For
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the list of index fields for the chosen sheet. Row-1 values are read through Excel,
    ''' and column names are read through the OLE DB schema; the header values are used only when
    ''' both lists have the same count.
    ''' </summary>
    Private Sub ComboSheetName1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboSheetName1.SelectedIndexChanged
        Try
            ' Pri_SelFieldOrder and the checklist are rebuilt from scratch and always receive the
            ' same names in the same order.
            Pri_SelFieldOrder = New ArrayList
            Dim IncIndxFldATab As New ArrayList
            Clb_IndexField.Items.Clear()
            Try
                ' Worksheets resolves the name in the workbook chosen in ComboWorkBookName1.
                For i = 1 To Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName1.Text).Worksheets(ComboSheetName1.SelectedItem.ToString()).UsedRange.Columns.Count
                    ' Blank header cells are skipped, so this list can be shorter than the used
                    ' column count.
                    If Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName1.Text).Worksheets(ComboSheetName1.SelectedItem.ToString()).Cells(1, i).value IsNot Nothing Then
                        IncIndxFldATab.Add(Globals.ThisAddIn.Application.Workbooks.Item(ComboWorkBookName1.Text).Worksheets(ComboSheetName1.SelectedItem.ToString()).Cells(1, i).value)
                    End If
                Next
            Catch ex As Exception
            End Try
            Dim oledbConn As New OleDbConnection()
            Try
                Dim i_Notused As Integer
                Dim NumAColumns As New ArrayList
                Dim dt As New DataTable()
                Dim dtCols As New DataTable()
                oledbConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                oledbConn.Open()
                dt = oledbConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
                setabname = ComboSheetName1.SelectedItem
                ' The provider needs quoted names for sheets with spaces, a leading digit or
                ' symbol, or punctuation. Example: Q1 Data becomes 'Q1 Data$', 9Sales becomes
                ' '9Sales$', and Sales becomes Sales$.
                If setabname.Contains(" ") = True Then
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

                ' The four restriction slots are catalog, schema, table and column; only the table
                ' slot is set, so the name must match the quoted form built above.
                dtCols = oledbConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
                For j = 0 To dtCols.Rows.Count - 1
                    ' This reads TABLE_TYPE from row i_Notused of the tables schema, which is the
                    ' same row on every pass, so it lets in either all columns or none.
                    If dt.Rows(i_Notused)("TABLE_TYPE").ToString = "TABLE" Then
                        ' Every listed case adds the column name the same way, so only membership
                        ' matters; columns whose DATA_TYPE code is not listed are left out.
                        Select Case dtCols.Rows(j)("DATA_TYPE")
                            Case 130, 201, 129, 202
                                NumAColumns.Add(dtCols.Rows(j)("COLUMN_NAME").ToString)
                            Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                                NumAColumns.Add(dtCols.Rows(j)("COLUMN_NAME").ToString)
                            Case 7, 133, 135, 131
                                NumAColumns.Add(dtCols.Rows(j)("COLUMN_NAME").ToString)
                            Case 6
                                NumAColumns.Add(dtCols.Rows(j)("COLUMN_NAME").ToString)
                        End Select
                    End If
                Next
                oledbConn.Close()
                ' Example: five non-blank header cells and five schema columns means the header
                ' text is used; if one header cell is blank, 4 differs from 5 and the schema names
                ' are used instead.
                If NumAColumns.Count = IncIndxFldATab.Count Then
                    For r = 0 To IncIndxFldATab.Count - 1
                        Pri_SelFieldOrder.Add(IncIndxFldATab(r).ToString)
                        Clb_IndexField.Items.Add(IncIndxFldATab(r).ToString)
                    Next
                Else
                    For r = 0 To NumAColumns.Count - 1
                        Pri_SelFieldOrder.Add(NumAColumns.Item(r).ToString)
                        Clb_IndexField.Items.Add(NumAColumns.Item(r).ToString)
                    Next
                End If
            Catch ex As Exception
                ' On failure the connection is closed and the lists keep whatever was added before
                ' the error.
                oledbConn.Close()
            End Try

        Catch ex As Exception
        End Try
    End Sub
End Class

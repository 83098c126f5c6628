' Lets the user pick a worksheet of the active workbook, lists that sheet's columns as checkable
' items, and passes the checked columns on to the character-removal step. Loading the form fills
' the sheet combo. Picking a sheet reads its header row through Excel and its column schema
' through an OLE DB connection to the workbook file, then fills the column list and checks every
' item. OK validates the choice, appends the checked names to the shared gRESelFld_ToDis list, and
' then either removes all special characters at once or opens the specific-character dialog. With
' Option Compare Text, every = string test here ignores case, including the placeholder check and
' the table-name match.
Option Compare Text

Public Class Frm_HarmoniseData

    ''' <summary>
    ''' Column names sorted by their OLE DB data type when a sheet is picked; the sheet handler
    ''' clears the first three lists on each pick but does not clear AccField.
    ''' </summary>
    Dim NumField As New List(Of String)
    Dim charFields As New List(Of String)
    Dim DateField As New List(Of String)
    Dim AccField As New List(Of String)

    Private Sub Frm_HarmoniseData_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' All three branches set the same tip text.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Harmonise Data"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Harmonise Data"
        Else
            QuickTip = "Harmonise Data"
        End If

        Try
            Stylize(Me)
            CboSplitBy.Items.Clear()
            CboSplitBy.Items.Add("--Please Select Worksheet Name--")
            ' Each sheet name loses every "$" and "'", so "'My Data$'" shows as "My Data"; the
            ' sheet handler adds the marks back when it builds the OLE DB table name.
            For i = 0 To AvailableSheets.Count - 1
                Dim sheetName As String = CStr(AvailableSheets(i))
                sheetName = sheetName.Replace("$", "")
                sheetName = sheetName.Replace("'", "")
                CboSplitBy.Items.Add(sheetName)
            Next
            ' Selecting index 0 raises SelectedIndexChanged, which stops at the placeholder, so
            ' the column list starts empty.
            CboSplitBy.SelectedIndex = 0
        Catch ex As Exception

        End Try


    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts and screen updating stay off while the later steps work on the workbook, and are
        ' turned back on at the end or on error.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        If CboSplitBy.SelectedItem.ToString() = "--Please Select Worksheet Name--" Then
            MessageBox.Show("Please select valid worksheet", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' An empty list means no columns were loaded for the sheet; the loop below then also
        ' requires at least one checked item.
        If Chk_SelectCommomCol.Items.Count = 0 Then
            MessageBox.Show("Please select commom column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim j As Integer = 0
        ' j becomes 1 if any item is checked; the loop does not stop early, so it scans every
        ' item.
        For i As Integer = 0 To Chk_SelectCommomCol.Items.Count - 1
            If Chk_SelectCommomCol.GetItemChecked(i) = True Then
                j = 1
            End If
        Next
        If j <> 1 Then
            MessageBox.Show("Please select commom column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Show()
            Globals.ThisAddIn.Application.Cursor = Microsoft.Office.Interop.Excel.XlMousePointer.xlDefault
            Exit Sub
        End If

        Try
            ' Names are appended in check-list order, and the global list is not cleared here, so
            ' entries added earlier remain.
            For i As Integer = 0 To Chk_SelectCommomCol.CheckedItems.Count - 1
                gRESelFld_ToDis.Add(Chk_SelectCommomCol.CheckedItems.Item(i).ToString)

            Next

        Catch ex As Exception

        End Try
        Try
            ' With Rb_All the character form is never shown and its removal method runs directly;
            ' with Rb_Specific it opens modally, and this form closes only after that dialog
            ' returns.
            If (Rb_All.Checked = True) Then
                Dim frm_SpecificChar As New Frm_SpecificCharacters
                frm_SpecificChar.Remove_All_Specific_Characters()
            ElseIf (Rb_Specific.Checked = True) Then
                Dim frm_SpecificChar As New Frm_SpecificCharacters
                frm_SpecificChar.ShowDialog()

            End If
            Me.Close()
        Catch ex As Exception
            ' Settings are restored before the message so Excel redraws while it is showing; the
            ' two lines after the Try set them again either way.
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Restores the settings that OK turns off.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        Try
            ' The edition flags are tested in order BI, TS, Pro, then the default; each uses the
            ' same topic, and any failure to open help is ignored.
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "HarmoniseData.html")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "HarmoniseData.html")
            ElseIf eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "HarmoniseData.html")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "HarmoniseData.html")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CboSplitBy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboSplitBy.SelectedIndexChanged
        Try
            NumField.Clear()
            charFields.Clear()
            DateField.Clear()
            ' gReSecFld takes the selection, even the placeholder, before the early exit.
            gReSecFld = CboSplitBy.SelectedItem.ToString()
            If (CboSplitBy.SelectedItem.ToString() = "--Please Select Worksheet Name--") Then
                Exit Sub
            End If
            Dim ColumnNameFirstSheet As New ArrayList


            Try
                ' Reads row 1 across the used-range column count; empty cells are skipped, so only
                ' filled headers are counted, and an error leaves whatever was read so far.
                For j = 1 To Globals.ThisAddIn.Application.Worksheets(CboSplitBy.SelectedItem.ToString).UsedRange.Columns.Count
                    If Not Globals.ThisAddIn.Application.Worksheets(CboSplitBy.SelectedItem.ToString).Cells(1, j).value Is Nothing Then
                        ColumnNameFirstSheet.Add(Globals.ThisAddIn.Application.Worksheets(CboSplitBy.SelectedItem.ToString).Cells(1, j).value)
                    End If
                Next
            Catch ex As Exception

            End Try


            Try
                Dim comColNames As New ArrayList

                Chk_SelectCommomCol.Items.Clear()

                Dim Odbccon As New OleDb.OleDbConnection
                Dim dtsheets As New DataTable
                Dim dtcolumns As New DataTable
                Dim i As Integer

                ' s holds the workbook path; HDR=YES makes the first row supply column names, so
                ' the schema names line up with the header cells.
                Odbccon = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                Odbccon.Open()
                dtsheets = Odbccon.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

                setabname = CStr(CboSplitBy.SelectedItem)
                ' Builds the OLE DB table name: "Sales" becomes "Sales$", "Q1 Data" becomes "'Q1
                ' Data$'", and a numeric name such as "123" becomes "'123$'".
                If setabname.Contains(" ") = True Then
                    setabname = "'" & setabname & "$'"
                Else

                    setabname = setabname & "$"
                End If

                Try
                    Dim name As String = CStr(CboSplitBy.SelectedItem)
                    If IsNumeric(name) = True Then
                        setabname = "'" & setabname & "'"
                    End If
                Catch ex As Exception

                End Try

                ' If no schema row matches, i stays 0, and the TABLE_TYPE test below then uses the
                ' first schema row.
                For sheetRow As Integer = 0 To dtsheets.Rows.Count - 1
                    If dtsheets.Rows(sheetRow)("TABLE_NAME").ToString = setabname Then
                        i = sheetRow
                        Exit For
                    End If
                Next
                ' Column schema is restricted to the chosen sheet. The DATA_TYPE code decides
                ' which list a column joins; a code listed in two Case lines goes to the first,
                ' and columns whose codes are in no list are left out.
                dtcolumns = Odbccon.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
                For rowIndex As Integer = 0 To dtcolumns.Rows.Count - 1

                    If dtsheets.Rows(i)("TABLE_TYPE").ToString = "TABLE" Then
                        Select Case dtcolumns.Rows(rowIndex)("DATA_TYPE")
                            Case 130, 201, 129, 202
                                charFields.Add(dtcolumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                                Chk_SelectCommomCol.Items.Add(dtcolumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                                comColNames.Add(dtcolumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                            Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                                NumField.Add(dtcolumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                                Chk_SelectCommomCol.Items.Add(dtcolumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                                comColNames.Add(dtcolumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                            Case 7, 133, 135, 131
                                DateField.Add(dtcolumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                                Chk_SelectCommomCol.Items.Add(dtcolumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                                comColNames.Add(dtcolumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                            Case 6
                                AccField.Add(dtcolumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                                Chk_SelectCommomCol.Items.Add(dtcolumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                                comColNames.Add(dtcolumns.Rows(rowIndex)("COLUMN_NAME").ToString)
                        End Select
                    End If
                Next

                Odbccon.Close()

                ' When the schema yields as many columns as there are filled header cells, the
                ' list is rebuilt from the header values in sheet order. This shows names as
                ' written in the sheet; otherwise the schema names stay.
                If comColNames.Count = ColumnNameFirstSheet.Count Then
                    Chk_SelectCommomCol.Items.Clear()
                    For j As Integer = 0 To ColumnNameFirstSheet.Count - 1
                        Chk_SelectCommomCol.Items.Add(ColumnNameFirstSheet(j).ToString)

                    Next
                End If
                ' CheckedChanged fires only on a change, so the new items are also checked here
                ' directly.
                Chk_SelectAll.Checked = True
                SelectAll(Chk_SelectCommomCol)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)


            End Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        ' Checks or unchecks every column item to match the box.
        If (Chk_SelectAll.Checked = True) Then
            SelectAll(Chk_SelectCommomCol)
        Else
            UnSelectAll(Chk_SelectCommomCol)
        End If
    End Sub


    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using Frm As New Frm_TipOftheDay()
            Frm.ShowDialog()
        End Using
    End Sub
End Class

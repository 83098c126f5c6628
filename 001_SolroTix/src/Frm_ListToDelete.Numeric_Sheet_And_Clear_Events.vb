' Event handlers for the numeric, detail-mode and date parts of the delete-list form. Choosing a
' sheet opens the selected workbook through the ACE OLE DB provider. It then stores the sheet
' name, in the form a query needs, in the sheet combo's Tag and lists that sheet's numeric
' columns. Checking those columns fills DataGridView3 with one row each. Choosing a date field
' reads the smallest value of that column from the table in tabname into DateTimePicker1. Option
' Compare Text makes the = string tests below case-insensitive, including the TABLE_NAME and
' TABLE_TYPE checks.
Option Compare Text
Imports System.Data.OleDb
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports Microsoft.Win32.TaskScheduler
Imports WINCER_PF.MasterFunction
Partial Public Class Frm_ListToDelete
    Inherits System.Windows.Forms.Form

    Private Sub cbo_WS_NameNumeric_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbo_WS_NameNumeric.SelectedIndexChanged
        Dim XldtSchemaTab As DataTable
        Dim rowsCount As Integer
        Dim objDataTableSelect As DataTable
        Dim objDataTableColumn As DataTable
        Dim objOleDbConnectionSelect As OleDbConnection
        Try
            objOleDbConnectionSelect = New OleDbConnection
            objDataTableSelect = New DataTable
            objDataTableColumn = New DataTable
            cbo_Fld_NameNumeric.Items.Clear()
            ' The source is either an open workbook, looked up by its name in the combo box, or
            ' the file that TextFilePath_Numeric shows.
            If Radio_NumericFromWorkbooks.Checked Then
                SelWBFilePath = Globals.ThisAddIn.Application.Workbooks(cbo_WB_NameNumeric.Text).FullName
            Else
                SelWBFilePath = TextFilePath_Numeric.Text
            End If

            ' HDR=YES makes the provider treat each sheet's first row as column names, which is
            ' where the COLUMN_NAME values listed below come from.
            objOleDbConnectionSelect = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & SelWBFilePath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            objOleDbConnectionSelect.Open()

            setabname = Nothing
            XldtSchemaTab = objOleDbConnectionSelect.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object(2) {})
            setabname = cbo_WS_NameNumeric.SelectedItem
            ' A name with a space, a leading digit or symbol, or any of the listed punctuation is
            ' wrapped in single quotes with the $ inside. For example, Sales 2020 becomes 'Sales
            ' 2020$', while a plain Sales becomes Sales$.
            If setabname.Contains(" ") = True Then
                setabname = "'" & setabname & "$'"
            ElseIf setabname.StartsWith("0") = True Or setabname.StartsWith("1") = True Or setabname.StartsWith("2") = True Or setabname.StartsWith("3") = True Or setabname.StartsWith("4") = True Or setabname.StartsWith("5") = True Or setabname.StartsWith("6") = True Or setabname.StartsWith("7") = True Or setabname.StartsWith("8") = True Or setabname.StartsWith("9") = True Then
                setabname = "'" & setabname & "$'"
            ElseIf setabname.StartsWith("@") = True Or setabname.StartsWith("!") = True Or setabname.StartsWith("#") = True Or setabname.StartsWith("$") = True Or setabname.StartsWith("%") = True Or setabname.StartsWith("^") = True Or setabname.StartsWith("&") = True Or setabname.StartsWith("*") = True Or setabname.StartsWith("`") = True Then
                setabname = "'" & setabname & "$'"
            ElseIf setabname.Contains("-") = True Or setabname.Contains(".") = True Or setabname.Contains(",") = True Or setabname.Contains("@") = True Or setabname.Contains("!") = True Or setabname.Contains("#") = True Or setabname.Contains("$") = True Or setabname.Contains("%") = True Or setabname.Contains("^") = True Or setabname.Contains("&") = True Or setabname.Contains("*") = True Or setabname.Contains("`") = True Then
                setabname = "'" & setabname & "$'"
            Else
                setabname = (setabname + "$")
            End If
            cbo_WS_NameNumeric.Tag = setabname
            ' The third slot of the restriction array filters on TABLE_NAME, so only columns of
            ' the chosen sheet are returned.
            objDataTableColumn = objOleDbConnectionSelect.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            ' The type test below reads the schema row of the sheet these columns belong to.
            For rowsCount = 0 To XldtSchemaTab.Rows.Count - 1
                ' Stops with rowsCount at the sheet's row in the tables schema, which the
                ' TABLE_TYPE test below reads.
                If objDataTableColumn.Rows.Count > 0 AndAlso XldtSchemaTab.Rows(rowsCount)("TABLE_NAME").ToString = objDataTableColumn.Rows(0)("TABLE_NAME").ToString Then Exit For
            Next
            For Count As Integer = 0 To objDataTableColumn.Rows.Count - 1
                If XldtSchemaTab.Rows(rowsCount)("TABLE_TYPE").ToString = "TABLE" Then
                    ' Select Case takes the first matching Case, so type 131 is listed as numeric
                    ' even though it also appears in a later Case. Codes not named in any Case add
                    ' nothing.
                    Select Case objDataTableColumn.Rows(Count)("DATA_TYPE")
                        Case 130, 201, 129, 202
                            'Do nothing, Ignore
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            cbo_Fld_NameNumeric.Items.Add(objDataTableColumn.Rows(Count)("COLUMN_NAME").ToString & " (N)")
                        Case 7, 133, 135, 131
                            Continue For
                        Case 6
                    End Select
                End If
            Next
            objOleDbConnectionSelect.Close()
        Catch exp As Exception
        Finally
            ' The empty Catch swallows errors, so a missing file or unknown sheet leaves the field
            ' combo empty or partly filled. This Finally closes the connection on both paths.
            If objOleDbConnectionSelect IsNot Nothing Then objOleDbConnectionSelect.Close()
        End Try

    End Sub
    Private Sub Txt_NumericValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_NumericValue.KeyPress
        ' Backspace (8) is let through. Any other key outside codes 48 to 57 is dropped, so '7'
        ' (55) is typed but '-' (45) and '.' (46) are not.
        If Asc(e.KeyChar) = 8 Then
        ElseIf Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Also runs when the Select All box is clicked. The grid is cleared and rebuilt on each call,
    ''' so it follows the checked items in list order.
    ''' </summary>
    Private Sub lstNumSelFlds_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkNumSelectAll.Click, lstNumSelFlds.SelectedIndexChanged
        Dim RowCount As Integer
        DataGridView3.Rows.Clear()
        RowCount = 1

        For i As Integer = 0 To Me.lstNumSelFlds.Items.Count - 1

            If Me.lstNumSelFlds.GetItemChecked(i) = True Then

                ' Rows.Add returns the new row's index, which replaces the starting value of 1.
                ' Cells 1 to 5 of each new row start checked.
                RowCount = DataGridView3.Rows.Add()
                DataGridView3.Rows(RowCount).Cells(0).Value = lstNumSelFlds.Items(i)
                DataGridView3.Rows(RowCount).Cells(1).Value = True
                DataGridView3.Rows(RowCount).Cells(2).Value = True
                DataGridView3.Rows(RowCount).Cells(3).Value = True
                DataGridView3.Rows(RowCount).Cells(4).Value = True
                DataGridView3.Rows(RowCount).Cells(5).Value = True

            End If
        Next
    End Sub

    Private Sub Rb_Details_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_Details.CheckedChanged
        ' Detail mode turns off field picking in all three lists and unchecks their Select All
        ' boxes. Leaving detail mode re-enables them but does not restore the earlier checks.
        If Rb_Details.Checked Then
            lstSelFlds.Enabled = False
            lstCharSelFlds.Enabled = False
            lstNumSelFlds.Enabled = False
            ChkSelectAll.Enabled = False
            ChkSelectAll.CheckState = CheckState.Unchecked
            ChkCharSelectAll.Enabled = False
            ChkCharSelectAll.CheckState = CheckState.Unchecked
            ChkNumSelectAll.Enabled = False
            ChkNumSelectAll.CheckState = CheckState.Unchecked
        Else
            lstSelFlds.Enabled = True
            lstCharSelFlds.Enabled = True
            lstNumSelFlds.Enabled = True
            ChkSelectAll.Enabled = True
            ChkCharSelectAll.Enabled = True
            ChkNumSelectAll.Enabled = True
        End If

    End Sub
    Private Sub Cbo_DateField_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cbo_DateField.SelectedIndexChanged
        Dim result As String
        result = ""
        Dim dbConnection As OleDbConnection
        Dim qry As Object
        ' The column and table names go inside brackets, so names with spaces still form a valid
        ' query. sender.Text is read late-bound from the combo that raised the event.
        qry = "Select min([" & sender.Text & "]) From [" & tabname & "]"

        ' In demo mode the minimum is read from a fixed Access database instead of the workbook at
        ' s.
        If gREeCAATDemo = True Then
            dbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            dbConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        ' Open sits outside the Try, so a failed open is not handled here and the Finally cleanup
        ' does not run.
        dbConnection.Open()
        Dim dbReader As OleDbDataReader = Nothing
        Try
            Dim dbCommand As OleDbCommand = New OleDbCommand(qry, dbConnection)
            dbCommand.CommandType = CommandType.Text


            dbReader = dbCommand.ExecuteReader()
            While dbReader.Read
                ' resultqry is a form-level field. After the loop it holds the first column of the
                ' last row read, which for MIN is the single result row.
                resultqry = dbReader.Item(0).ToString
            End While
            dbReader.Close()
            result = resultqry
        Finally
            If dbReader IsNot Nothing Then dbReader.Close()
            dbConnection.Close()
        End Try
        ' Setting Text makes the picker parse the string as a date.
        DateTimePicker1.Text = result
    End Sub

    ''' <summary>
    ''' Each Clear handler empties one list box and changes no other state.
    ''' </summary>
    Private Sub Btn_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Clear.Click
        ListBox1.Items.Clear()
    End Sub
    Private Sub Btn_Clear1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Clear1.Click
        ListBox2.Items.Clear()
    End Sub
    Private Sub Btn_Clear2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Clear2.Click
        ListBox3.Items.Clear()
    End Sub
End Class

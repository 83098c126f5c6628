' Event handlers for the find form's numeric and summary options, plus its clear buttons. Picking
' a worksheet opens the chosen workbook through OLE DB, reads its table and column schemas, and
' fills the numeric field combo with the sheet's numeric columns. The selected workbook path is
' left in SelWBFilePath and the bracketed sheet name in setabname. Other handlers copy checked
' numeric fields into a grid, lock or unlock the field lists for detail mode, read a column's
' minimum into the date picker, and keep numeric text boxes to digits.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_ListToFind
    Inherits System.Windows.Forms.Form

    Private Sub cbo_WS_NameNumeric_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbo_WS_NameNumeric.SelectedIndexChanged
        Dim MyConnection As OleDbConnection = New OleDbConnection
        Try
            Dim dt As New DataTable
            Dim dc As New DataTable
            Dim count1 As Integer
            cbo_Fld_NameNumeric.Items.Clear()
            ' The workbook path comes either from an open workbook's FullName or from the typed
            ' file path, so the combo must match an open workbook name in the first case.
            If Radio_NumericFromWorkbooks.Checked = True Then
                SelWBFilePath = Globals.ThisAddIn.Application.Workbooks.Item(cbo_WB_NameNumeric.Text).FullName
            Else
                SelWBFilePath = TextFilePath_Numeric.Text
            End If
            MyConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + SelWBFilePath + ";Extended Properties=""Excel 12.0;HDR=YES;""")
            MyConnection.Open()
            setabname = Nothing
            dt = MyConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})

            setabname = cbo_WS_NameNumeric.SelectedItem

            ' Sheet names with spaces, a leading digit or symbol, or punctuation are quoted before
            ' the OLE DB "$" suffix is added. For example, "My Sheet" becomes 'My Sheet$' and
            ' "Data" becomes Data$.
            If setabname.Contains(" ") Then
                setabname = "'" + setabname + "$" + "'"
            ElseIf setabname.StartsWith("0") Or setabname.StartsWith("1") Or setabname.StartsWith("2") Or setabname.StartsWith("3") Or setabname.StartsWith("4") Or setabname.StartsWith("5") Or setabname.StartsWith("6") Or setabname.StartsWith("7") Or setabname.StartsWith("8") Or setabname.StartsWith("9") Then
                setabname = "'" + setabname + "$" + "'"
            ElseIf setabname.StartsWith("@") Or setabname.StartsWith("!") Or setabname.StartsWith("#") Or setabname.StartsWith("$") Or setabname.StartsWith("%") Or setabname.StartsWith("^") Or setabname.StartsWith("&") Or setabname.StartsWith("*") Or setabname.StartsWith("`") Then
                setabname = "'" + setabname + "$" + "'"
            ElseIf setabname.Contains("-") Or setabname.Contains(".") Or setabname.Contains(",") Or setabname.Contains("@") Or setabname.Contains("!") Or setabname.Contains("#") Or setabname.Contains("$") Or setabname.Contains("%") Or setabname.Contains("^") Or setabname.Contains("&") Or setabname.Contains("*") Or setabname.Contains("`") Then
                setabname = "'" + setabname + "$" + "'"
            Else
                setabname = setabname + "$"
            End If

            dc = MyConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, setabname, Nothing})
            For count1 = 0 To dt.Rows.Count - 1
                ' Quotes are trimmed from both names so quoted and plain forms compare equal.
                ' Under Option Compare Text this = match also ignores case.
                If dt.Rows(count1)("TABLE_NAME").ToString().Trim("'"c) = setabname.Trim("'"c) Then Exit For
            Next
            For index = 0 To dc.Rows.Count - 1
                ' If no table name matched, the For loop leaves count1 equal to dt.Rows.Count, and
                ' this bound check skips every column instead of indexing past the end.
                If count1 < dt.Rows.Count AndAlso dt.Rows(count1)("TABLE_TYPE").ToString() = "TABLE" Then

                    ' Only the type codes in the second Case list add the column, marked with an "
                    ' (N)" suffix, and all other codes are ignored. Because the first matching
                    ' Case wins, 131 takes the adding branch even though it is listed again below.
                    Select Case dc.Rows(index)("DATA_TYPE")
                        Case 130, 201, 129, 202
                        Case 3, 4, 2, 14, 5, 131, 16, 21, 19, 18, 17, 20
                            cbo_Fld_NameNumeric.Items.Add(dc.Rows(index)("COLUMN_NAME").ToString + " (N)")
                        Case 7, 133, 135, 131
                        Case 6

                    End Select
                End If
            Next
            MyConnection.Close()
        Catch ex As Exception

        Finally
            MyConnection.Close()
        End Try
    End Sub

    Private Sub Txt_NumericValue_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txt_NumericValue.KeyPress
        ' Backspace (code 8) is let through, and any other key outside the digit codes 48–57 is
        ' swallowed, so no sign or decimal point can be typed.
        If Not Asc(e.KeyChar) = 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub lstNumSelFlds_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstNumSelFlds.SelectedIndexChanged, ChkNumSelectAll.Click

        ' The grid is rebuilt from scratch on every change, giving one row per checked field in
        ' list order. Each row starts with all five option columns set to True.
        DataGridView3.Rows.Clear()
        Dim cnt1 = 1

        For index = 0 To lstNumSelFlds.Items.Count - 1
            If lstNumSelFlds.GetItemChecked(index) = True Then
                ' Rows.Add returns the new row's index, which is used to address the row's cells.
                cnt1 = DataGridView3.Rows.Add()
                DataGridView3.Rows(cnt1).Cells(0).Value = lstNumSelFlds.Items(index)
                DataGridView3.Rows(cnt1).Cells(1).Value = True
                DataGridView3.Rows(cnt1).Cells(2).Value = True
                DataGridView3.Rows(cnt1).Cells(3).Value = True
                DataGridView3.Rows(cnt1).Cells(4).Value = True
                DataGridView3.Rows(cnt1).Cells(5).Value = True
            End If
        Next

    End Sub
    Private Sub Rb_Details_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Details.CheckedChanged
        ' Detail mode disables all three field lists and clears their select-all boxes. Going back
        ' re-enables the controls but does not restore those check states.
        If Rb_Details.Checked = True Then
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

    '--------------- To Get Minimum Date Field ------------------
    Private Sub Cbo_DateField_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Cbo_DateField.SelectedIndexChanged
        Dim resultvar As String = ""
        ' The column name comes from the sender's text and the table from tabname, both wrapped in
        ' square brackets so names with spaces still parse.
        Dim query As Object = "Select min([" & sender.Text & "]) From [" & tabname & "]"
        Dim MyConnection As OleDbConnection
        ' In demo mode the query runs against a fixed Access database; otherwise it runs against
        ' the workbook whose path is held in s.
        If gREeCAATDemo = True Then
            MyConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            MyConnection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If

        Dim rdrq As OleDbDataReader = Nothing
        Try
            MyConnection.Open()
            Dim commandq As OleDbCommand = New OleDbCommand(query, MyConnection)
            commandq.CommandType = Data.CommandType.Text
            rdrq = commandq.ExecuteReader() 'Executing the Command and Getting the DataReader 
            ' MIN yields a single row, so the loop keeps that value. If no row comes back,
            ' resultqry keeps whatever it held from an earlier call.
            While rdrq.Read()
                resultqry = rdrq.Item(0).ToString() ' Result of the query
            End While
            rdrq.Close()
            resultvar = resultqry
            MyConnection.Close()
        Catch ex As Exception
            ' On any failure the handler returns before touching the date picker, so the picker
            ' keeps its previous value.
            Return
        Finally
            If rdrq IsNot Nothing Then rdrq.Close()
            MyConnection.Close()
        End Try

        DateTimePicker1.Text = resultvar
    End Sub
    '----------------- To Get Min Date Field End Here --------------------
    Private Sub Btn_Clear_Click(sender As Object, e As EventArgs) Handles Btn_Clear.Click
        ' Each clear button empties only its own list box and leaves the other lists and the grids
        ' as they are.
        ListBox1.Items.Clear()
    End Sub
    Private Sub Btn_Clear1_Click(sender As Object, e As EventArgs) Handles Btn_Clear1.Click
        ListBox2.Items.Clear()
    End Sub
    Private Sub Btn_Clear2_Click(sender As Object, e As EventArgs) Handles Btn_Clear2.Click
        ListBox3.Items.Clear()
    End Sub
    Private Sub Chk_SelectAll_Click(sender As Object, e As EventArgs) Handles Chk_SelectAll.Click
        Try
            ' Checking or unchecking the master box sets all six aggregate options to match it.
            If Chk_SelectAll.Checked = True Then
                Chk_Count.Checked = True
                Chk_Sum.Checked = True
                Chk_Average.Checked = True
                Chk_Maximum.Checked = True
                Chk_Minimum.Checked = True
                Chk_MVF.Checked = True
            ElseIf Chk_SelectAll.Checked = False Then
                Chk_Count.Checked = False
                Chk_Sum.Checked = False
                Chk_Average.Checked = False
                Chk_Maximum.Checked = False
                Chk_Minimum.Checked = False
                Chk_MVF.Checked = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_TrendCondtion_TextChanged(sender As Object, e As EventArgs)
        If IsNumeric(txt_TrendCondtion.Text) = True Then
        Else
            ' Any non-numeric content, even one stray letter, empties the whole box rather than
            ' removing just the last character.
            txt_TrendCondtion.Text = ""
        End If

    End Sub
End Class

' Option Compare Text makes the = comparisons of strings in this file case-insensitive. The form
' lets the user pick a worksheet, loads that sheet's first-row headers into a checklist, and reads
' the sheet's column types through the ACE OLE DB provider. It then sorts the column names into
' numeric, text, date and other lists. Choosing a worksheet resets all of that shared field state.
' Checking fields then rebuilds the ordered extract list, which the Up and Down buttons reorder in
' place.
Option Compare Text

Imports System.Data.OleDb


Partial Public Class Frm_ExtractColumns
    Inherits System.Windows.Forms.Form

    Private Sub Frm_ExtractColumns_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Extract Columns"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Extract Columns"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Extract Columns"
        Else
            QuickTip = "Extract Columns"
        End If

        ' The stored table name has $ and ' stripped so it shows as a bare sheet name. It is added
        ' as item 0 before the workbook's sheets.
        Dim tabname As String = GlobalVariable1.tabname
        tabname = tabname.Replace("$", "")
        tabname = tabname.Replace("'", "")

        cb_SelectWorksheet.Items.Add(tabname)
        cb_SelectWorksheet.Focus()
        ' Setting index 0 here fires cb_SelectWorksheet_SelectedIndexChanged while the list holds
        ' only the stored table name.
        cb_SelectWorksheet.SelectedIndex = 0
        GFName = "ExtractFields"
        For Each sht In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            cb_SelectWorksheet.Items.Add(sht.Name)
        Next
        Dim activeworksheetname As String = Globals.ThisAddIn.Application.ActiveSheet.Name
        ' SelectedItem picks the first item equal to the active sheet's name. The change handler
        ' runs again only if this moves the selection off index 0.
        cb_SelectWorksheet.SelectedItem = activeworksheetname

    End Sub


    ''' <summary>
    ''' Rebuilds every field list from scratch for the chosen sheet. Headers come from row 1 of the
    ''' Excel object model, and column types come from the OLE DB schema of the file at pathname.
    ''' </summary>
    Private Sub cb_SelectWorksheet_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_SelectWorksheet.SelectedIndexChanged
        lb_OrderFields.Items.Clear()
        cb_SelectCriteriaField.Items.Clear()
        NumField.Clear()
        charFields.Clear()
        DateField.Clear()
        AccField.Clear()
        allFields.Clear()
        OrderFields.Clear()
        Schemadt.Rows.Clear()
        chkl_SelectFields.Items.Clear()
        ' All lists are cleared before the Try, so a failure below leaves them empty rather than
        ' holding the previous sheet's fields.
        ExtractFlds.Clear()
        Try
            If rb_CurrentWorkbook.Checked = True Then
                pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Try
                    ' UsedRange row count becomes the default upper bound of the extraction range,
                    ' and the lower bound is 1.
                    RowCount = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).UsedRange.Rows.Count
                    Txt_RangeFrom.Text = "1"
                    Txt_RangeTo.Text = RowCount
                    Dim cnt As Object = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).UsedRange.Columns.Count
                    For c As Object = 1 To cnt
                        ' Empty header cells are skipped, so OrderFields holds only the non-blank
                        ' headers of the used columns, in column order.
                        If Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).Cells(1, c).value IsNot Nothing Then
                            Dim colheader As String = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).Cells(1, c).value
                            colheader = colheader.Replace(".", "#")
                            OrderFields.Add(colheader)
                        End If
                    Next
                Catch ex As Exception


                End Try
            ElseIf rb_SelectWorkbook.Checked = True Then
                STartProgressBar()
                pathname = txt_WorkbookPath.Text
                ' Alerts and screen updating are switched off while the chosen file opens. The
                ' sheet lookups below then run against the application's Worksheets after the
                ' open, and both settings are switched back on once reading ends.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.Workbooks.Open(pathname)
                Try
                    RowCount = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).UsedRange.Rows.Count
                    Txt_RangeFrom.Text = "1"
                    Txt_RangeTo.Text = RowCount
                    Dim cnt As Object = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).UsedRange.Columns.Count
                    For c As Object = 1 To cnt
                        If Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).Cells(1, c).value IsNot Nothing Then
                            Dim colheader As String = Globals.ThisAddIn.Application.Worksheets(cb_SelectWorksheet.SelectedItem.ToString).Cells(1, c).value
                            colheader = colheader.Replace(".", "#")
                            OrderFields.Add(colheader)
                        End If
                    Next
                Catch ex As Exception
                    EndProgressBar()

                End Try
                EndProgressBar()
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
            End If

            Try
                Dim selectedtab As String = cb_SelectWorksheet.SelectedItem.ToString

                ' The provider's schema restriction needs the sheet name in its table form. Names
                ' with a space, a leading digit or symbol, or certain punctuation are quoted with
                ' $ inside, for example Sales 2020 becomes 'Sales 2020$'. A name such as Data
                ' becomes Data$.
                Dim newtab As String = ""
                If selectedtab.Contains(" ") = True Then
                    newtab = "'" & selectedtab & "$'"
                ElseIf selectedtab.StartsWith("0") = True Or selectedtab.StartsWith("1") = True Or
                    selectedtab.StartsWith("2") = True Or selectedtab.StartsWith("3") = True Or
                    selectedtab.StartsWith("4") = True Or selectedtab.StartsWith("5") = True Or
                    selectedtab.StartsWith("6") = True Or selectedtab.StartsWith("7") = True Or
                    selectedtab.StartsWith("8") = True Or selectedtab.StartsWith("9") = True Then
                    newtab = "'" & selectedtab & "$'"
                ElseIf selectedtab.StartsWith("@") = True Or selectedtab.StartsWith("!") = True Or selectedtab.StartsWith("#") = True Or
                    selectedtab.StartsWith("$") = True Or selectedtab.StartsWith("%") = True Or selectedtab.StartsWith("^") = True Or
                    selectedtab.StartsWith("&") = True Or selectedtab.StartsWith("*") = True Or selectedtab.StartsWith("`") = True Then
                    newtab = "'" & selectedtab & "$'"
                ElseIf selectedtab.Contains("-") = True Or selectedtab.Contains(".") = True Or selectedtab.Contains(",") = True Or
                    selectedtab.Contains("@") = True Or selectedtab.Contains("!") = True Or selectedtab.Contains("#") = True Or
                    selectedtab.Contains("$") = True Or selectedtab.Contains("%") = True Or selectedtab.Contains("^") = True Or
                    selectedtab.Contains("&") = True Or selectedtab.Contains("*") = True Or selectedtab.Contains("`") = True Then
                    newtab = "'" & selectedtab & "$'"
                Else
                    newtab = selectedtab & "$"
                End If

                ' HDR=YES makes the provider treat the first row as column names, so COLUMN_NAME
                ' in the schema rows matches the sheet headers.
                oleConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & pathname & ";Extended Properties=""" & "Excel 12.0;HDR=YES;" & """")
                oleConn.Open()

                ' The restriction array is catalog, schema, table. Only the table is given, so the
                ' result holds one row per column of that sheet.
                Schemadt = oleConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, newtab})

                For intCtr = 0 To Schemadt.Rows.Count - 1
                    Dim datatype = Schemadt.Rows(intCtr).Item("DATA_TYPE")
                    ' Each DATA_TYPE code goes to exactly one group, the first branch that lists
                    ' it. A code listed in two branches, such as 131, ends up in the numeric
                    ' group. Codes in no branch are left out of allFields.
                    If datatype = 3 OrElse datatype = 4 OrElse datatype = 2 OrElse datatype = 14 OrElse datatype = 5 OrElse datatype = 131 OrElse datatype = 16 OrElse datatype = 21 OrElse datatype = 19 OrElse datatype = 18 OrElse datatype = 17 OrElse datatype = 20 Then
                        NumField.Add(Schemadt.Rows(intCtr).Item("COLUMN_NAME").ToString)
                        allFields.Add(Schemadt.Rows(intCtr).Item("COLUMN_NAME").ToString)
                    ElseIf datatype = 130 OrElse datatype = 201 OrElse datatype = 129 OrElse datatype = 202 Then
                        charFields.Add(Schemadt.Rows(intCtr).Item("COLUMN_NAME").ToString)
                        allFields.Add(Schemadt.Rows(intCtr).Item("COLUMN_NAME").ToString)
                    ElseIf datatype = 7 OrElse datatype = 133 OrElse datatype = 135 OrElse datatype = 131 Then
                        DateField.Add(Schemadt.Rows(intCtr).Item("COLUMN_NAME").ToString)
                        allFields.Add(Schemadt.Rows(intCtr).Item("COLUMN_NAME").ToString)
                    ElseIf datatype = 6 Then
                        AccField.Add(Schemadt.Rows(intCtr).Item("COLUMN_NAME").ToString)
                        allFields.Add(Schemadt.Rows(intCtr).Item("COLUMN_NAME").ToString)
                    End If
                Next
                oleConn.Close()
            Catch ex As Exception

            End Try


            ' The checklist is filled from the row-1 headers in OrderFields, not from the schema
            ' names, so it appears even if the schema read failed.
            For p = 0 To OrderFields.Count - 1
                chkl_SelectFields.Items.Add(OrderFields(p))
            Next
        Catch ex As Exception
            EndProgressBar()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lb_OrderFields and ExtractFlds from all checked items in checklist order, so any
    ''' manual reordering done with Up or Down is lost whenever the selection changes.
    ''' </summary>
    Private Sub chkl_SelectFields_SelectedIndexChanged(sender As Object, e As EventArgs) Handles chkl_SelectFields.SelectedIndexChanged
        lb_OrderFields.Items.Clear()
        ExtractFlds.Clear()
        Try
            Dim IndexSelect As Integer = 0
            IndexSelect = chkl_SelectFields.SelectedIndex

            Dim chkdfields As String = ""
            ' With no selected item, Items(-1) throws and the catch ends the handler, leaving both
            ' lists empty.
            chkdfields = chkl_SelectFields.Items(IndexSelect).ToString
            If chkl_SelectFields.CheckedItems.Count > 0 Then
                For i = 0 To chkl_SelectFields.CheckedItems.Count - 1
                    lb_OrderFields.Items.Add(chkl_SelectFields.CheckedItems(i))
                    ExtractFlds.Add(chkl_SelectFields.CheckedItems(i))
                Next
            End If
            ' cb_SelectCriteriaField is cleared on every sheet change. If it is empty, this throws
            ' and the exception is swallowed after the lists are already built.
            cb_SelectCriteriaField.SelectedIndex = 0
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected item up one place. With A,B,C and C selected, B is inserted after C
    ''' (A,B,C,B), then the B at index 1 is removed, giving A,C,B with C still selected.
    ''' </summary>
    Private Sub Btn_Up_Click(sender As Object, e As EventArgs) Handles Btn_Up.Click
        Try
            ' The check compares by value, so an item whose text matches the first item's ignoring
            ' case also blocks the move.
            If lb_OrderFields.SelectedItem = lb_OrderFields.Items(0) Then Exit Sub
            lb_OrderFields.Items.Insert(lb_OrderFields.SelectedIndex + 1, lb_OrderFields.Items(lb_OrderFields.SelectedIndex - 1))
            lb_OrderFields.Items.RemoveAt(lb_OrderFields.SelectedIndex - 1)
        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected item down one place. With A,B,C and A selected, B is inserted at index 0
    ''' (B,A,B,C), the selection shifts to A at index 1, and removing index 2 gives B,A,C.
    ''' </summary>
    Private Sub Btn_Down_Click(sender As Object, e As EventArgs) Handles Btn_Down.Click
        Try
            ' On an empty list this is -1, Items(-1) throws, and the catch makes the click do
            ' nothing.
            Dim lastitem As Integer = lb_OrderFields.Items.Count - 1
            If lb_OrderFields.SelectedItem = lb_OrderFields.Items(lastitem) Then Exit Sub
            lb_OrderFields.Items.Insert(lb_OrderFields.SelectedIndex, lb_OrderFields.Items(lb_OrderFields.SelectedIndex + 1))
            lb_OrderFields.Items.RemoveAt(lb_OrderFields.SelectedIndex + 1)
        Catch ex As Exception

        End Try

    End Sub


End Class

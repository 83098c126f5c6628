' Rebuilds the field pickers whenever a worksheet is chosen. Header names are read in sheet order
' from row 1 through Excel, taken either from the active workbook or from the workbook at the
' typed path. Column types are read separately from the same file's OLE DB schema and sorted into
' the typed lists. Then orderFields drives the combos, so they show fields in sheet order,
' filtered by type. Option Compare Text makes the = string comparisons here, such as the workbook
' path match, case-insensitive.
Option Compare Text
Imports System.Data.OleDb
Partial Public Class Frm_BackDatedTrans
    Inherits System.Windows.Forms.Form

    Private Sub cb_SelectWorksheet_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_SelectWorksheet.SelectedIndexChanged
        ' Every list is emptied first so that picking another sheet replaces the previous sheet's
        ' fields rather than adding to them; on the early exit below they stay empty.
        Me.cb_SelectPrimaryField.Items.Clear()
        Me.cb_SelectDateField.Items.Clear()
        Me.cb_SelectGapField.Items.Clear()
        Me.Lst_SelInputFld.Items.Clear()
        Me.orderFields.Clear()
        Me.allFields.Clear()


        Me.NumField.Clear()
        Me.charFields.Clear()
        Me.DateField.Clear()
        Me.AccField.Clear()

        Dim Output As String = ""

        If Me.rb_CurrentWorkbook.Checked = True Then
            Me.txt_WorkbookPath.Text = ""

            Output = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
            ' A never-saved active workbook has no Path, so there is no file for the OLE DB
            ' connection below to open; the method returns with everything cleared.
            If Globals.ThisAddIn.Application.ActiveWorkbook.Path = "" Then Exit Sub
            Try
                ' Row 1 is treated as the header row, matching HDR=YES in the connection string;
                ' any error ends the scan silently and keeps the names gathered so far.
                Dim LastRow3 = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Me.cb_SelectWorksheet.SelectedItem.ToString()).UsedRange.Columns.Count
                For i As Object = 1 To LastRow3 Step 1
                    If Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Me.cb_SelectWorksheet.SelectedItem.ToString()).Cells(1, i).value IsNot Nothing Then
                        Dim Brr4$ = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(Me.cb_SelectWorksheet.SelectedItem.ToString()).Cells(1, i).value
                        ' Dots become # so header text lines up with the schema's column names in
                        ' the Contains checks below, e.g. "Amt.1" is stored as "Amt#1".
                        Brr4$ = Brr4$.Replace(".", "#")
                        Me.orderFields.Add(Brr4$)
                    End If
                Next
            Catch ex As Exception

            End Try

        ElseIf Me.rb_SelectWorkbook.Checked = True Then
            Output = Me.txt_WorkbookPath.Text
            ' Alerts and screen updates stay off while the file is opened and read, and are turned
            ' back on after the Try, so an exception inside it still restores them.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False
            ' A workbook that is already open (it may hold unsaved edits) is left open below.
            Dim WasOpen As Boolean = False
            For Each OpenBook In Globals.ThisAddIn.Application.Workbooks
                If OpenBook.FullName = Output Then WasOpen = True
            Next
            ' Opening makes this workbook active, which is what the unqualified
            ' Application.Worksheets calls below read from.
            Globals.ThisAddIn.Application.Workbooks.Open(Output)
            Try
                Dim LastRow3 = Globals.ThisAddIn.Application.Worksheets(Me.cb_SelectWorksheet.SelectedItem.ToString()).UsedRange.Columns.Count
                For i As Object = 1 To LastRow3 Step 1
                    If Globals.ThisAddIn.Application.Worksheets(Me.cb_SelectWorksheet.SelectedItem.ToString()).Cells(1, i).value IsNot Nothing Then
                        Dim Brr4$ = Globals.ThisAddIn.Application.Worksheets(Me.cb_SelectWorksheet.SelectedItem.ToString()).Cells(1, i).value
                        Brr4$ = Brr4$.Replace(".", "#")
                        Me.orderFields.Add(Brr4$)
                    End If
                Next
                ' The book is looked up by its file name without extension.
                If Not WasOpen Then Globals.ThisAddIn.Application.Workbooks(System.IO.Path.GetFileNameWithoutExtension(Output)).Close()
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If


        Me.oleConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & Output & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        Me.oleConn.Open()

        ' The restriction array is catalog, schema, table; in the Excel provider a sheet's table
        ' name is the sheet name plus "$", so only that sheet's columns come back.
        Me.Schemadt = Me.oleConn.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, Me.cb_SelectWorksheet.SelectedItem.ToString() & "$"})


        ' Each schema row is one column, and its DATA_TYPE picks the first matching branch. A name
        ' therefore lands in at most one typed list plus allFields, and a code matched by no
        ' branch leaves the column out of both.
        For i As Integer = 0 To (Me.Schemadt.Rows.Count - 1)
            Dim Dtype = Me.Schemadt.Rows(i).Item("DATA_TYPE")

            If Dtype = 3 _
                Or Dtype = 4 _
                Or Dtype = 2 _
                Or Dtype = 14 _
                 Or Dtype = 5 _
                 Or Dtype = 131 _
                Or Dtype = 16 _
                 Or Dtype = 21 _
                 Or Dtype = 19 _
                 Or Dtype = 18 _
                  Or Dtype = 17 _
                 Or Dtype = 20 Then 'Numeric Value

                Me.NumField.Add(Me.Schemadt.Rows(i).Item("COLUMN_NAME").tostring)
                Me.allFields.Add(Me.Schemadt.Rows(i).Item("COLUMN_NAME").tostring)

            ElseIf Dtype = 130 _
            Or Dtype = 201 _
            Or Dtype = 129 _
            Or Dtype = 202 Then
                Me.charFields.Add(Me.Schemadt.Rows(i).Item("COLUMN_NAME").tostring)
                Me.allFields.Add(Me.Schemadt.Rows(i).Item("COLUMN_NAME").tostring)

            ElseIf Dtype = 7 _
            Or Dtype = 133 _
            Or Dtype = 135 _
            Or Dtype = 131 Then
                Me.DateField.Add(Me.Schemadt.Rows(i).Item("COLUMN_NAME").tostring)
                Me.allFields.Add(Me.Schemadt.Rows(i).Item("COLUMN_NAME").tostring)

            ElseIf Dtype = 6 Then
                Me.AccField.Add(Me.Schemadt.Rows(i).Item("COLUMN_NAME").tostring)
                Me.allFields.Add(Me.Schemadt.Rows(i).Item("COLUMN_NAME").tostring)
            End If


        Next
        ' The connection is only needed for the schema read, so it is closed before the controls
        ' are filled.
        Me.oleConn.Close()
        ' A placeholder sits at index 0 of both pickers and is selected below, so no field counts
        ' as chosen until the user picks one.
        Me.cb_SelectPrimaryField.Items.Add("-----------Select Primary Field-----------")
        Me.cb_SelectDateField.Items.Add("-------------Select Date Field-------------")

        ' Walking orderFields rather than the schema keeps sheet column order, and the type lists
        ' act only as filters. Primary accepts numeric or text columns and Date only date columns,
        ' while the gap combo and input list take every header whatever its type.
        For i As Integer = 0 To (Me.orderFields.Count - 1)
            If Me.NumField.Contains(Me.orderFields(i)) = True Or Me.charFields.Contains(Me.orderFields(i)) = True Then
                Me.cb_SelectPrimaryField.Items.Add(Me.orderFields(i))
            End If
            If Me.DateField.Contains(Me.orderFields(i)) = True Then
                Me.cb_SelectDateField.Items.Add(Me.orderFields(i))
            End If
            Me.cb_SelectGapField.Items.Add(Me.orderFields(i))
            Me.Lst_SelInputFld.Items.Add(Me.orderFields(i))
        Next
        Me.cb_SelectPrimaryField.SelectedIndex = 0
        Me.cb_SelectDateField.SelectedIndex = 0
        ' The gap combo has no placeholder, so it defaults to the first header, and it is left
        ' unselected when the sheet had none.
        If Me.cb_SelectGapField.Items.Count > 0 Then Me.cb_SelectGapField.SelectedIndex = 0
    End Sub


End Class

' Lets the user pick a secondary sheet and date column, fills the secondary date range from that
' column, and starts the date validation. Choosing a secondary sheet clears and refills the shared
' OrderFields and DateField lists, then loads the date-column combo and both field lists from
' them. Choosing a date column queries the column's MIN and MAX, loads them into the From and To
' pickers, and rebuilds the group list without that column. Validate checks the required
' selections in order and runs one of four routines, chosen by sheet mode and Svr_sCAAT_Active.
' Option Compare Text makes every string = and <> in this file ignore case.
Option Compare Text

Imports Microsoft.Office.Tools.Ribbon
Imports System.Data.OleDb
Imports System.Drawing.Color
Imports System.Windows.Forms.ToolStripItem
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_NewDate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the lowest and highest value of the chosen column into the From/To pickers. The server
    ''' path uses SqlClient on one connection; the other path uses OLE DB over the demo Access
    ''' database or the workbook at s. Both then refill lstGrpSelFlds without the chosen column.
    ''' </summary>
    Private Sub cb_SecDateCol_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_SecDateCol.SelectedIndexChanged
        Try
            Dim TblNo As String = Nothing
            If Svr_sCAAT_Active = True Then
                If rb_SingleSheet.Checked = True Then
                    ' In single-sheet mode the table is Svr_gReTblNo; in multiple-sheet mode it is
                    ' the sheet picked in cb_SecSht.
                    TblNo = Svr_gReTblNo
                ElseIf rb_MultipleSheets.Checked = True Then
                    TblNo = cb_SecSht.SelectedItem.ToString
                End If
                Dim PstDte As String = ""
                Dim MxDte As String = ""
                Dim CursDateCol As String = ""
                CursDateCol = cb_SecDateCol.SelectedItem.ToString
                Using PoCon As New SqlClient.SqlConnection(Svr_ConnectionString)
                    Dim PoRea As SqlClient.SqlDataReader
                    PoCon.Open()
                    Dim OrderQuery As String = Nothing
                    ' Doubling "]" keeps an odd name inside its brackets, so a column Due]Date
                    ' becomes [Due]]Date].
                    OrderQuery = "Select min([" & Replace(CursDateCol, "]", "]]") & "]) From [" & Replace(TblNo, "]", "]]") & "]"
                    Using Ordercmd As New SqlClient.SqlCommand(OrderQuery)
                        Ordercmd.Connection = PoCon
                        PoRea = Ordercmd.ExecuteReader()
                        ' MIN and MAX return a single row, so the loop keeps that one value (NULL as "").
                        Do While PoRea.Read = True
                            resultqry = If(IsDBNull(PoRea.Item(0)), "", PoRea.Item(0))
                        Loop
                        PoRea.Close()
                    End Using
                    ' resultqry is a shared field, so its MIN value is copied here before the MAX
                    ' query reuses it.
                    PstDte = resultqry
                    Dim OrderQuery1 As String = Nothing
                    OrderQuery1 = "Select max([" & Replace(CursDateCol, "]", "]]") & "]) From [" & Replace(TblNo, "]", "]]") & "]"
                    Using Ordercmd1 As New SqlClient.SqlCommand(OrderQuery1)
                        Ordercmd1.Connection = PoCon
                        PoRea = Ordercmd1.ExecuteReader()
                        Do While PoRea.Read = True
                            resultqry = If(IsDBNull(PoRea.Item(0)), "", PoRea.Item(0))
                        Loop
                        PoRea.Close()
                    End Using
                    MxDte = resultqry
                    PoCon.Close()
                End Using
                ' Setting Text makes the picker parse the string; any exception from that goes to
                ' the outer Catch and is shown as a message.
                dtp_SecFrom.Text = PstDte
                dtp_SecTo.Text = MxDte

            ElseIf Svr_sCAAT_Active = False Then
                If rb_SingleSheet.Checked = True Then
                    TblNo = tabname
                ElseIf rb_MultipleSheets.Checked = True Then
                    ' Excel OLE DB exposes a worksheet as a table named with a trailing "$", so
                    ' Sheet2 is queried as [Sheet2$]; single-sheet mode uses tabname as it stands.
                    TblNo = cb_SecSht.SelectedItem.ToString & "$"
                End If
                Dim PstDte As String = ""
                Dim MxDte As String = ""

                Dim OrderCommand1 As String = Nothing
                Dim CursDateCol As String = ""
                CursDateCol = cb_SecDateCol.SelectedItem.ToString
                OrderCommand1 = "Select min([" & CursDateCol & "]) From [" & TblNo & "]"
                Dim OrderCon As OleDbConnection
                ' The demo flag swaps the workbook source for the fixed Access database path, and
                ' the same MIN/MAX SQL runs against it.
                If gREeCAATDemo = True Then
                    OrderCon = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;")
                Else
                    OrderCon = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + s + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If


                OrderCon.Open()
                ' The Finally closes the connection even when a query throws; the exception then
                ' reaches the outer Catch and its message box.
                Try
                Dim Ordercmd1 As New OleDbCommand(OrderCommand1, OrderCon)
                Ordercmd1.CommandType = CommandType.Text
                Dim Orderreader1 As OleDbDataReader = Ordercmd1.ExecuteReader
                Do While Orderreader1.Read = True
                    ' ToString turns a DBNull result into an empty string, so an all-empty column
                    ' leaves the pickers with "".
                    resultqry = Orderreader1.Item(0).ToString
                Loop
                Orderreader1.Close()
                PstDte = resultqry

                Dim OrderCommand2 As String = Nothing
                OrderCommand2 = "Select max([" & CursDateCol & "]) From [" & TblNo & "]"

                Dim Ordercmd2 As New OleDbCommand(OrderCommand2, OrderCon)
                Ordercmd2.CommandType = CommandType.Text
                Dim Orderreader2 As OleDbDataReader = Ordercmd2.ExecuteReader
                Do While Orderreader2.Read = True
                    resultqry = Orderreader2.Item(0).ToString
                Loop
                Orderreader2.Close()
                MxDte = resultqry
                Finally
                OrderCon.Close()
                End Try
                dtp_SecFrom.Text = PstDte
                dtp_SecTo.Text = MxDte
            End If
            ' Errors while rebuilding the group list are swallowed, so the pickers keep their new
            ' values.
            Try
                lstGrpSelFlds.Items.Clear()
                ' Multiple-sheet mode takes its fields from OrderFields, which cb_SecSht fills;
                ' single-sheet mode uses gCFOrderFields.
                If rb_MultipleSheets.Checked = True Then
                    For index As Integer = 0 To OrderFields.Count - 1
                        ' Under Option Compare Text, "DueDate" and "duedate" count as equal, so
                        ' either spelling keeps the field out of the list.
                        If cb_SecDateCol.SelectedItem <> OrderFields(index) Then
                            lstGrpSelFlds.Items.Add(OrderFields(index))
                        End If
                    Next
                Else
                    For index As Integer = 0 To gCFOrderFields.Count - 1
                        If cb_SecDateCol.SelectedItem <> gCFOrderFields(index) Then
                            lstGrpSelFlds.Items.Add(gCFOrderFields(index))
                        End If
                    Next
                End If
            Catch ex As Exception

            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Reloads the column data for the chosen secondary sheet. It clears the shared lists, fills
    ''' OrderFields with every column and DateField with the date-typed ones, then fills
    ''' cb_SecDateCol from DateField and both list boxes from OrderFields.
    ''' </summary>
    Private Sub cb_SecSht_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_SecSht.SelectedIndexChanged
        Dim Quer12 As String
        Dim cmd As SqlClient.SqlCommand
        Dim SvrOrderRead As SqlClient.SqlDataReader
        Dim Svrcon As SqlClient.SqlConnection
        ' Clearing before the branch means a failed load leaves empty lists rather than the
        ' previous sheet's columns.
        cb_SecDateCol.Items.Clear()
        DateField.Clear()
        OrderFields.Clear()
        Schemadt.Rows.Clear()
        If Svr_sCAAT_Active = True Then

            Try
                Try
                    Quer12 = Nothing
                    Svrcon = New SqlClient.SqlConnection(Svr_ConnectionString)
                    Using Svrcon
                        Svrcon.Open()
                        Quer12 = Nothing
                        ' Catalog and table name go in as parameters. Only columns whose Data_Type
                        ' is "datetime" (matched without case) become date choices.
                        Quer12 = "SELECT column_Name,Data_Type FROM INFORMATION_SCHEMA.columns WHERE  TABLE_CATALOG=@Catalog and Table_Name = @TableName"
                        cmd = New SqlClient.SqlCommand(Quer12)
                        Using cmd
                            cmd.Connection = Svrcon
                            cmd.Parameters.AddWithValue("@Catalog", Svr_Con_Initial_Catalog)
                            cmd.Parameters.AddWithValue("@TableName", cb_SecSht.SelectedItem.ToString)
                            SvrOrderRead = cmd.ExecuteReader()
                            Do While SvrOrderRead.Read = True
                                OrderFields.Add(SvrOrderRead.Item(0))
                                If SvrOrderRead.Item(1) = "datetime" Then
                                    DateField.Add(SvrOrderRead.Item(0))
                                End If
                            Loop
                            SvrOrderRead.Close()
                        End Using
                        Svrcon.Close()
                    End Using
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

                For index As Integer = 0 To DateField.Count - 1
                    cb_SecDateCol.Items.Add(DateField(index))
                Next
                lstSelFldsToDisplay.Items.Clear()
                lstGrpSelFlds.Items.Clear()
                For index As Integer = 0 To OrderFields.Count - 1
                    lstSelFldsToDisplay.Items.Add(OrderFields(index))
                    lstGrpSelFlds.Items.Add(OrderFields(index))
                Next
                ' Setting False and then True raises a change event even when the box was already
                ' checked, so its handler reruns against the new field list.
                chk_SelectAllFields.Checked = False
                chk_SelectAllFields.Checked = True
            Catch ex As Exception
                EndProgressBar()
            End Try
        ElseIf Svr_sCAAT_Active = False Then

            Try
                pathname = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                ' Null if WB not saved
                Dim i As Object
                Try
                    ' RowCount is a shared field left holding the row count of the sheet's used
                    ' range.
                    RowCount = Globals.ThisAddIn.Application.Worksheets(cb_SecSht.SelectedItem.ToString).UsedRange.Rows.Count
                    Dim ColCount As Object = Globals.ThisAddIn.Application.Worksheets(cb_SecSht.SelectedItem.ToString).UsedRange.Columns.Count
                    For i = 1 To ColCount
                        ' Header names come from row 1 of the used range, and blank header cells
                        ' are skipped. Any failure here is swallowed, which can leave OrderFields
                        ' partly filled.
                        If Globals.ThisAddIn.Application.Worksheets(cb_SecSht.SelectedItem.ToString).Cells(1, i).value Is Nothing = False Then
                            Dim ColumnName As String
                            ColumnName = Globals.ThisAddIn.Application.Worksheets(cb_SecSht.SelectedItem.ToString).Cells(1, i).value
                            ' The dots become "#" so these names match the ones the Excel OLE DB
                            ' provider reports for the same headers.
                            ColumnName = ColumnName.Replace(".", "#")
                            OrderFields.Add(ColumnName)
                        End If
                    Next
                Catch ex As Exception

                End Try
                oleConn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" + pathname + ";Extended Properties=""Excel 12.0;HDR=YES;""")
                oleConn.Open()
                ' The restriction array is catalog, schema and table, so only columns of the
                ' chosen sheet's "$" table come back.
                Schemadt = oleConn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, cb_SecSht.SelectedItem.ToString & "$"})
                For index As Integer = 0 To Schemadt.Rows.Count - 1
                    Dim CNum As Object = Schemadt.Rows(index).Item("DATA_TYPE")
                    ' The double negation works out to keeping DATA_TYPE 7, 133, 135 or 131. A
                    ' column with code 5 matches none of these and is left out.
                    If Not (Not CNum = 7 AndAlso Not CNum = 133 AndAlso Not CNum = 135) OrElse CNum = 131 Then
                        DateField.Add(Schemadt.Rows(index).Item("COLUMN_NAME").ToString)
                    End If
                Next
                oleConn.Close()
                'added to fill combo box
                For index As Integer = 0 To DateField.Count - 1
                    cb_SecDateCol.Items.Add(DateField(index))
                Next
                lstSelFldsToDisplay.Items.Clear()
                lstGrpSelFlds.Items.Clear()
                For index As Integer = 0 To OrderFields.Count - 1
                    lstSelFldsToDisplay.Items.Add(OrderFields(index))
                    lstGrpSelFlds.Items.Add(OrderFields(index))
                Next
                chk_SelectAllFields.Checked = False
                chk_SelectAllFields.Checked = True
            Catch ex As Exception
                ' On failure the connection is closed and the progress bar ended, with no message
                ' shown.
                If oleConn IsNot Nothing Then oleConn.Close()
                EndProgressBar()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Clears the modified flag, closes the form, then turns Excel alerts and screen updating back
    ''' on.
    ''' </summary>
    Private Sub btn_Close_Click(sender As Object, e As EventArgs) Handles btn_Close.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()
        GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' When eLambda_Status is "True", its own routine runs and none of the checks below apply.
    ''' Otherwise the first missing input flags its control or shows a message and returns, leaving
    ''' the form open. Once all checks pass, the chosen routine runs and the form closes.
    ''' </summary>
    Private Sub btn_Validate_Click(sender As Object, e As EventArgs) Handles btn_Validate.Click

        If eLambda_Status = "True" Then
            eLambda_ValidateDate_Function()
            Exit Sub
        End If
        ErrorProvider1.Clear()
        If Me.rb_SingleSheet.Checked = True Then

            If cb_PriDateCol.SelectedItem = Nothing Then

                ErrorProvider1.SetError(cb_PriDateCol, "Select the Primary Date to validate.")
                Exit Sub
            End If
            If cb_SecDateCol.SelectedItem = Nothing Then

                ErrorProvider1.SetError(cb_SecDateCol, "Select the Secondary Date to validate.")
                Exit Sub
            End If
            ' All four options must be unchecked to block the run; one checked box of any kind is
            ' enough to go on.
            If chk_outliers.Checked = False And chk_WithinDate.Checked = False And chk_outliers1.Checked = False And chk_WithinDate1.Checked = False Then
                MessageBox.Show("Select atleast one type of validation to be performed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Try
                ' In update mode the selected saved template row is removed once the inputs pass,
                ' before validating. Any failure there is ignored and validation still goes ahead.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try
            ' The single-sheet routine is picked by the server flag.
            If Server_Connection.Svr_sCAAT_Active = True Then
                ValidateSingleSheets_sCAAT()
            ElseIf Server_Connection.Svr_sCAAT_Active = False Then
                ValidateSingleSheets()
            End If
        ElseIf Me.rb_MultipleSheets.Checked = True Then
            ' Multiple-sheet mode also needs a secondary sheet, and checks it before the date
            ' columns.
            If cb_SecSht.SelectedItem = Nothing Then

                ErrorProvider1.SetError(cb_SecSht, "Select the Secondary Sheet to validate.")
                Exit Sub
            End If
            If cb_PriDateCol.SelectedItem = Nothing Then

                ErrorProvider1.SetError(cb_PriDateCol, "Select the Primary Date to validate.")
                Exit Sub
            End If
            If cb_SecDateCol.SelectedItem = Nothing Then

                ErrorProvider1.SetError(cb_SecDateCol, "Select the Secondary Date to validate.")
                Exit Sub
            End If

            If chk_outliers.Checked = False And chk_WithinDate.Checked = False And chk_outliers1.Checked = False And chk_WithinDate1.Checked = False Then
                MessageBox.Show("Select atleast one type of validation to be performed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If lstSelFldsToDisplay.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select the fields to be displayed.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Try
                ' In update mode the selected saved template row is removed once the inputs pass,
                ' before validating. Any failure there is ignored and validation still goes ahead.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception

            End Try
            If Server_Connection.Svr_sCAAT_Active = True Then
                ValidateMultipleSheets_sCAAT()
            ElseIf Server_Connection.Svr_sCAAT_Active = False Then
                ValidateMultipleSheets()
            End If
        End If
        ' Reached only after a validation routine has run. The progress display is ended and the
        ' form closed, then Excel alerts and screen updating are restored.
        EndPrb()
        EndProgressBar()
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
End Class

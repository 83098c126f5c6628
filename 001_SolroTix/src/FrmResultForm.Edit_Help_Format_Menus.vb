' Backs the edit, help, format and export menus of the result grid, and copies, reformats, exports
' and re-samples the grid's data. Copy turns DataGridView1 into a DataTable and places it on the
' clipboard as tab-separated text. The format items only change DefaultCellStyle.Format on columns
' whose Tag marks them as date or numeric. ExportFiles numbers each row in a new SC_NO column,
' then ExportToExcel_New writes the table to a workbook through Excel automation. That workbook is
' then read back through OLE DB with a random ORDER BY, and the result replaces the shared cDs
' dataset, which the sampling dialog later shows. Option Compare Text makes every string
' comparison here case-insensitive, including the Tag checks.
Option Compare Text
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports SolroTix.ExtensionMethods
Partial Public Class FrmResultForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a header line of the DataTable column names, then one line per row, with fields
    ''' joined by tabs. For columns A, B and one row (1, 2), the clipboard gets "A&lt;tab&gt;B", a
    ''' newline, "1&lt;tab&gt;2", and a trailing newline.
    ''' </summary>
    Private Sub MenuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCopy.Click
        Dim tb1 As New DataTable
        ' Column names come from each grid column's Name, not its header text.
        tb1 = DataGridViewToDataTable(Me.DataGridView1, GlobalVariable1.GFName)
        Dim StrCopyData As String = ""

        For Each col As DataColumn In tb1.Columns

            ' The last column is found by reference, so only it ends the header line with a
            ' newline instead of a tab.
            If col Is tb1.Columns(tb1.Columns.Count - 1) Then
                StrCopyData = StrCopyData + col.ColumnName + vbNewLine
            Else
                StrCopyData = StrCopyData + col.ColumnName + vbTab

            End If
        Next

        Dim i As Integer = 0
        For Each dr As DataRow In tb1.Rows
            ' The counter i moves in step with the For Each, so Rows(i) is the same row as dr.
            Dim fields() As Object = tb1.Rows(i).ItemArray
            Dim NoOfColumns As Integer = fields.Length - 1
            For Col As Integer = 0 To NoOfColumns
                If Col = fields.Length - 1 Then
                    StrCopyData = StrCopyData & fields(Col)
                Else
                    StrCopyData = StrCopyData & (fields(Col) & vbTab)
                End If
            Next Col
            StrCopyData = StrCopyData + vbNewLine
            i = i + 1
        Next
        Clipboard.SetText(StrCopyData)
    End Sub
    ''' <summary>
    ''' Copies every grid column as a DataColumn with no type given, so the table holds the cell
    ''' values by position. Any exception during the copy makes the function return Nothing instead
    ''' of a partial table.
    ''' </summary>
    Public Function DataGridViewToDataTable(ByVal dtg As DataGridView, Optional ByVal DataTableName As String = "myDataTable") As DataTable
        Try
            Dim DTable As New DataTable(DataTableName)
            Dim dtc As DataColumn
            Dim dtr As DataRow
            Dim LastCol As Integer = dtg.ColumnCount - 1
            For Each dgc As DataGridViewColumn In dtg.Columns
                dtc = New DataColumn
                dtc.ColumnName = dgc.Name
                DTable.Columns.Add(dtc)
            Next
            For Each dgr As DataGridViewRow In dtg.Rows
                dtr = DTable.NewRow
                For i As Integer = 0 To LastCol
                    ' Cells are matched to columns by index, so this relies on the grid's cell
                    ' order matching its column order.
                    dtr(i) = dgr.Cells(i).Value
                Next
                DTable.Rows.Add(dtr)
            Next
            Return DTable
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sort modes are switched off while full-row multi-select is applied and all rows are
    ''' selected. They are then restored to Automatic, and the grid is selected once more.
    ''' </summary>
    Private Sub MenuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSelectAll.Click
        For Each Col As DataGridViewColumn In Me.DataGridView1.Columns
            Col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Me.DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.MultiSelect = True
        Me.DataGridView1.SelectAll()
        For Each Col As DataGridViewColumn In Me.DataGridView1.Columns
            Col.SortMode = DataGridViewColumnSortMode.Automatic
        Next
        Me.DataGridView1.SelectAll()
    End Sub

    Private Sub MenuSampling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSampling.Click
        Dim FrmExtractSamplingSize As New FrmExtractSamplingSize
        ' The dialog's grid binds straight to the first table of the shared cDs, so it shows the
        ' latest sampled result and not the rows visible in this form.
        FrmExtractSamplingSize.DataGridView1.DataSource = GlobalVariable1.cDs.Tables(0)
        FrmExtractSamplingSize.ShowDialog()
    End Sub

    ''' <summary>
    ''' ShowHelp errors, such as a missing help file, are swallowed, so the menu item simply does
    ''' nothing.
    ''' </summary>
    Private Sub MenuHelpContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpContents.Click
        Try
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.TableOfContents, "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuHelpIndex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpIndex.Click
        Try
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Index, "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuHelpSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelpSearch.Click
        Try
            Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Find, "")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuFAQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFAQ.Click
        ' Process.Start with a web address hands it to the shell, which opens the default browser.
        System.Diagnostics.Process.Start("https://www.caat-tools.example/softcaat/faq.html")
    End Sub

    Private Sub MenuSupport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSupport.Click
        System.Diagnostics.Process.Start("https://www.caat-tools.example/softcaat/online.html")
    End Sub

    Private Sub MenuFeedBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFeedback.Click
        System.Diagnostics.Process.Start("https://www.caat-tools.example/softcaat/feedback.html")
    End Sub

    Private Sub MenuContactUs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuContactUs.Click
        System.Diagnostics.Process.Start("https://www.caat-tools.example/softcaat/contact.html")
    End Sub

    Private Sub MenuAboutUs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAboutUs.Click
        ' ShowDialog does not dispose the form when it closes, so it is disposed here explicitly.
        Dim ChildForm As New FrmUs
        ChildForm.ShowDialog()
        ChildForm.Dispose()
    End Sub

    Private Sub MenuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuClose.Click
        Close()
    End Sub


    ''' <summary>
    ''' Each decimal menu item passes a selector and a grouping flag. Selector 0 means no decimals,
    ''' 1 means one decimal and 2 means two decimals, as laid out in NumericSettings.
    ''' </summary>
    Private Sub MnuDecimal0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal0.Click
        NumericSettings(0, False)
    End Sub

    Private Sub MnuDecimal0Comma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal0Comma.Click
        NumericSettings(0, True)
    End Sub

    Private Sub MnuDecimal2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal2.Click
        NumericSettings(1, False)
    End Sub

    Private Sub MnuDecimal2Comma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal2Comma.Click
        NumericSettings(1, True)
    End Sub

    Private Sub MnuDecimal3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal3.Click
        NumericSettings(2, False)
    End Sub

    Private Sub MnuDecimal3Comma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDecimal3Comma.Click
        NumericSettings(2, True)
    End Sub

    Private Sub MnuDate1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDate1.Click
        DateSettings("dd' 'MMM' 'yyyy")
    End Sub

    Private Sub MnuDate2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDate2.Click
        DateSettings("dd'-'MM'-'yyyy")
    End Sub

    Private Sub MnuDate3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDate3.Click
        DateSettings("MM'-'dd'-'yyyy")
    End Sub

    Private Sub MnuDate4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDate4.Click
        DateSettings("dd'/'MM'/'yyyy")
    End Sub

    ''' <summary>
    ''' Only columns tagged D get the pattern. The single quotes in each pattern make the separators
    ''' literal, so they do not follow the culture's date separator.
    ''' </summary>
    Private Sub DateSettings(ByVal DateFormat As String)
        For Each Col As DataGridViewColumn In DataGridView1.Columns
            ' Tag is an Object compared with a String. Under Option Compare Text, d also matches,
            ' and columns with any other Tag are left unchanged.
            If Col.Tag = "D" Then
                DataGridView1.Columns.Item(Col.Index).DefaultCellStyle.Format = DateFormat
            End If
        Next
    End Sub

    ''' <summary>
    ''' Applies one of six custom numeric patterns to columns tagged N or c (case-insensitive). Any
    ''' comma between digit placeholders turns on grouping by the current culture's group sizes, so
    ''' the comma positions in the pattern do not set the group widths. A selector other than 0, 1
    ''' or 2 changes nothing.
    ''' </summary>
    Private Sub NumericSettings(ByVal DecimalPlaces As Single, ByVal ThouSep As Boolean)
        For Each Col As DataGridViewColumn In DataGridView1.Columns
            If (Col.Tag = "N" Or Col.Tag = "c") Then
                Select Case DecimalPlaces
                    Case 0
                        If ThouSep = False Then
                            ' With the "#" placeholder, a value of zero shows as an empty cell
                            ' rather than "0".
                            DataGridView1.Columns.Item(Col.Index).DefaultCellStyle.Format = "#########"
                        Else
                            DataGridView1.Columns.Item(Col.Index).DefaultCellStyle.Format = "##,##,##,###"
                        End If
                    Case 1
                        If ThouSep = False Then
                            DataGridView1.Columns.Item(Col.Index).DefaultCellStyle.Format = "#########.#"
                        Else
                            ' For example, 1234567.891 shows as 1,234,567.9 under a culture that
                            ' groups by three digits, and as 1234567.9 with the ungrouped pattern.
                            DataGridView1.Columns.Item(Col.Index).DefaultCellStyle.Format = "##,##,##,###.#"
                        End If
                    Case 2
                        If ThouSep = False Then
                            DataGridView1.Columns.Item(Col.Index).DefaultCellStyle.Format = "#########.##"
                        Else
                            DataGridView1.Columns.Item(Col.Index).DefaultCellStyle.Format = "##,##,##,###.##"
                        End If
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Prepares an empty workbook file under the user's folder, adds and fills a serial-number
    ''' column, and then hands the first table to ExportToExcel_New. Only errors from that last step
    ''' are shown to the user; earlier failures are silently skipped.
    ''' </summary>
    Public Sub ExportFiles(ByVal ResultTable As DataSet)
        Dim tmpPath As String = "C:\Users\" & Environment.UserName & "\"
        Try
            ' Trimming the trailing backslash and then appending "\" plus the file name gives
            ' exactly one separator before the file name.
            tmpPath = tmpPath.TrimEnd(New Char() {"\"c})
            tmpPath = tmpPath & "\Prisarex.xls"
            Try
                System.IO.File.Delete(tmpPath)
            Catch ex As Exception
            End Try
            If Not System.IO.File.Exists(tmpPath) Then
                Try
                    System.IO.File.Create(tmpPath).Dispose()
                Catch ex As Exception

                End Try
            Else
                System.IO.File.Delete(tmpPath)
            End If
        Catch ex As Exception
        End Try
        Try
            ' If the table already has an SC_NO column, Add throws and the whole numbering block
            ' is skipped, so the existing values are kept.
            ResultTable.Tables(0).Columns.Add("SC_NO", GetType(Long))
            Dim i As Integer = 0
            Dim J As Integer = 0
            Dim SCColInd As Integer = 0
            ' The last column named SC_NO wins, which is the column just added.
            For J = 0 To ResultTable.Tables(0).Columns.Count - 1
                If ResultTable.Tables(0).Columns(J).ColumnName = "SC_NO" Then
                    SCColInd = J
                End If
            Next
            For i = 0 To ResultTable.Tables(0).Rows.Count - 1
                Try
                    ' Serial numbers start at 1. For example, three rows get 1, 2 and 3, which
                    ' later feed Rnd() in the sampling query.
                    ResultTable.Tables(0).Rows(i).Item(SCColInd) = i + 1
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception

        End Try
        Try
            ' AsDataView.Table is the view's source table, so the same DataTable instance is
            ' exported.
            ExportToExcel_New(ResultTable.Tables(0).AsDataView.Table, tmpPath)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
    ''' <summary>
    ''' Writes dtTemp cell by cell into a new Excel workbook, with headers in row 1 and data from
    ''' row 2, and saves it to filepath. It then runs the sampling query against that file and
    ''' stores the result in cDs. The Finally block shuts Excel down even if writing fails.
    ''' </summary>
    Private Sub ExportToExcel_New(ByVal dtTemp As DataTable, ByVal filepath As String)
        Dim fileNameAndPath As String
        fileNameAndPath = filepath

        If (File.Exists(fileNameAndPath)) Then
            File.Delete(fileNameAndPath)
        End If
        Dim xlsApp As Excel.Application
        xlsApp = New Excel.Application
        Dim xlsAppWorksheets As Excel.Workbook = Nothing
        Dim xlsAppWorksheet As Excel.Worksheet = Nothing
        Try
            ' The header and data loops write into the active sheet of a new workbook, and the
            ' later query reads the sheet by the name Sheet1.
            xlsAppWorksheets = xlsApp.Workbooks.Add
            xlsAppWorksheet = xlsAppWorksheets.ActiveSheet

            ' Export column names 
            With dtTemp
                Dim col As DataColumn
                Dim row1 As DataRow
                Dim colIndex As Integer = 0
                Dim rowIndex As Integer = 0
                For Each col In .Columns
                    colIndex = colIndex + 1
                    Dim AlpKeyHdr As Integer = Len(col.ColumnName)
                    Dim myWord As String
                    myWord = col.ColumnName
                    myWord = myWord.Substring(0, 1)
                    ' Excel treats a leading apostrophe as a text marker and hides it, so a second
                    ' apostrophe is added to keep the name as written.
                    If (myWord.ToString = "'") Then
                        xlsAppWorksheet.Cells.Item(1, colIndex) = "'" & col.ColumnName
                    Else
                        xlsAppWorksheet.Cells.Item(1, colIndex) = col.ColumnName
                    End If
                Next
                For Each row1 In .Rows
                    rowIndex = rowIndex + 1
                    colIndex = 0
                    For Each col In .Columns
                        colIndex = colIndex + 1
                        ' Columns are looked up by name, so each value lands under the header
                        ' written for the same column.
                        xlsAppWorksheet.Cells.Item(rowIndex + 1, colIndex) = row1.Item(col.ColumnName)
                    Next
                Next
            End With
            xlsAppWorksheet.Columns.AutoFit()
            xlsAppWorksheets.SaveAs(fileNameAndPath)
        Finally

            ' COM objects are released from the innermost outward: sheet, then workbook (closed
            ' without saving again), then the application after Quit. GC.Collect then clears any
            ' remaining runtime wrappers, so no Excel process is left behind.
            ReleaseObject(xlsAppWorksheet)
            If xlsAppWorksheets IsNot Nothing Then xlsAppWorksheets.Close(False)
            ReleaseObject(xlsAppWorksheets)
            xlsApp.Quit()
            ReleaseObject(xlsApp)
            GC.Collect()
        End Try

        ' A DateDifference result uses the query text from DateDiffFunction. Any other result
        ' splices gReFirstFld and gReMaxVal after TOP, and Rnd over the per-row SC_NO values
        ' shuffles the rows before TOP picks them.
        If (GFName = "DateDifference") Then
            QryString = DateDiffFunction()
        Else
            QryString = "SELECT TOP " & gReFirstFld & " " & gReMaxVal & " FROM [Sheet1$] ORDER BY Rnd(SC_NO)"
        End If

        ' Both query paths read the workbook just saved at filepath, unless the demo flag in
        ' Random_FillDataset redirects the source.
        cDs = Random_FillDataset(QryString, CommandType.Text, filepath)
        Me.ResumeLayout()

        DataGridView1.DoubleBuffered(True)
    End Sub
    ''' <summary>
    ''' Calls ReleaseComObject until the wrapper's reference count reaches zero. Errors are
    ''' swallowed, so passing Nothing, as happens when a workbook was never created, is harmless.
    ''' </summary>
    Private Sub ReleaseObject(ByVal o As Object)
        Try
            Do While (System.Runtime.InteropServices.Marshal.ReleaseComObject(o) > 0)
            Loop
        Catch
        Finally
            o = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Strips every period from Word. For example, "Amt.Total.1" becomes "AmtTotal1". Column names
    ''' are cleaned this way because Access-style field names cannot contain a period.
    ''' </summary>
    Private Function OS(ByVal Word As String) As String
        Dim iPostion As Integer
        Do
            iPostion = Word.IndexOf(".")
            If iPostion > -1 Then
                Word = Word.Remove(iPostion, 1)
            End If
        Loop While iPostion > -1
        Return Word
    End Function
    ''' <summary>
    ''' Creates a sheet named after the table through the ACE OLE DB provider, inserts all rows that
    ''' are not deleted with a parameterised data adapter, and then reads the sheet back into cDs.
    ''' Any failure is reported in a message box.
    ''' </summary>
    Public Sub ExportExcel(ByVal Table As DataTable, ByVal Location As String)
        Try

            Dim CreateSQL As String
            Dim InsertSQL As String
            Dim ValuesSQL As String

            CreateSQL = ""
            InsertSQL = ""
            ValuesSQL = ""

            ' HDR=YES makes the provider treat the first sheet row as column names, which the
            ' CREATE TABLE header and the later SELECT rely on.
            Using ExcelConnection As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;;Data Source=" & Location & ";Extended Properties=""Excel 12.0 Xml;HDR=YES""")
                ExcelConnection.Open()

                '----------------------- Creating the column structure & Binding the command to the Excel file-------------------------------------------
                CreateSQL = "CREATE TABLE [" & Table.TableName & "] ("
                InsertSQL = "("
                ValuesSQL = "("
                For Each Column As DataColumn In Table.Columns
                    ' For columns Amt (Double) and Name (String), the loop builds "([Amt] Number,
                    ' [Name] Memo, ", the column list "([Amt], [Name], " and the values list
                    ' "(?,?,". The trims after the loop then close these as "...Memo)",
                    ' "...[Name])" and "(?,?)".
                    CreateSQL += "[" & OS(Column.ColumnName) & "]"
                    Select Case Column.DataType.Name
                        ' DataType.Name is compared with these literals, and any type not listed
                        ' falls back to Text.
                        Case "SByte", "Byte", "Int16", "Int32", "Int64", "Decimal", "Double", "Single"
                            CreateSQL += " Number, "
                        Case "Boolean"
                            CreateSQL += " Bit, "
                        Case "Char", "String"
                            CreateSQL += " Memo, "
                        Case "DateTime"
                            CreateSQL += " DateTime, "
                        Case Else
                            CreateSQL += " Text, "
                    End Select
                    InsertSQL += "[" & OS(Column.ColumnName) & "], "
                    ValuesSQL += "?,"
                Next
                CreateSQL = CreateSQL.Remove(CreateSQL.Length - 2, 2)
                CreateSQL += ")"
                InsertSQL = InsertSQL.Remove(InsertSQL.Length - 2, 2)
                InsertSQL += ")"
                ValuesSQL = ValuesSQL.Remove(ValuesSQL.Length - 1, 1)
                ValuesSQL += ")"

                'Adding the Table(Sheet) to the Excel File
                Using ExcelCommand As New OleDbCommand(CreateSQL.ToString, ExcelConnection)
                    ExcelCommand.ExecuteNonQuery()
                End Using

                'Inserting the data into Excel
                Using ExcelCommand As New OleDbDataAdapter("SELECT * FROM [" & Table.TableName & "]", ExcelConnection)
                    Using ExcelDataSet As New DataSet
                        ExcelCommand.Fill(ExcelDataSet, Table.TableName)
                        ' OLE DB binds ? placeholders by position, so the parameters must be added
                        ' in the same column order as InsertSQL. Their names are not used for
                        ' matching.
                        ExcelCommand.InsertCommand = New OleDbCommand("INSERT INTO [" & Table.TableName & "] " & InsertSQL.ToString & " VALUES " & ValuesSQL.ToString, ExcelConnection)
                        For Each column As DataColumn In Table.Columns
                            Select Case column.DataType.Name
                                Case "SByte", "Byte", "Int16", "Int32", "Int64", "Decimal", "Double", "Single"
                                    ' Each parameter's source column is the period-stripped name,
                                    ' because the table filled from the sheet uses those names.
                                    ExcelCommand.InsertCommand.Parameters.Add("@" & OS(column.ColumnName), OleDbType.Numeric, 100, OS(column.ColumnName))
                                Case "Boolean"
                                    ExcelCommand.InsertCommand.Parameters.Add("@" & OS(column.ColumnName), OleDbType.Boolean, 100, OS(column.ColumnName))
                                Case "Char", "String"
                                    ExcelCommand.InsertCommand.Parameters.Add("@" & OS(column.ColumnName), OleDbType.Char, 65536, OS(column.ColumnName))
                                Case "DateTime"
                                    ExcelCommand.InsertCommand.Parameters.Add("@" & OS(column.ColumnName), OleDbType.DBTimeStamp, 100, OS(column.ColumnName))
                                Case Else
                                    ExcelCommand.InsertCommand.Parameters.Add("@" & OS(column.ColumnName), OleDbType.Char, 65536, OS(column.ColumnName))
                            End Select
                        Next

                        ' Values are copied by column index, so the sheet's columns must keep the
                        ' source table's order.
                        For Each Row As DataRow In Table.Rows
                            If Not Row.RowState = DataRowState.Deleted Then
                                Dim r As DataRow = ExcelDataSet.Tables(Table.TableName).NewRow
                                For i As Integer = 0 To Table.Columns.Count - 1
                                    r(i) = Row(i)
                                Next
                                ExcelDataSet.Tables(Table.TableName).Rows.Add(r)
                            End If
                        Next

                        ' Update sends each row added above through InsertCommand, one INSERT per
                        ' row.
                        ExcelCommand.Update(ExcelDataSet, Table.TableName)
                    End Using
                End Using

            End Using
            ' This reads back the sheet created above, with the same random ordering by SC_NO.
            QryString = "SELECT TOP " & gReFirstFld & " " & gReMaxVal & " FROM [" & Table.TableName & "$] ORDER BY Rnd(SC_NO)"

            ' This read-back requires an SC_NO column in the exported table for Rnd(SC_NO) to
            ' work.
            cDs = Random_FillDataset(QryString, CommandType.Text, Location)
            Me.ResumeLayout()
            DataGridView1.DoubleBuffered(True)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Runs cmd against the workbook at Path, or the demo database, and returns the filled DataSet.
    ''' An OleDbException shows a criteria message and returns the dataset unfilled. Any other
    ''' exception disposes the connection, command and adapter and also returns the dataset, so
    ''' callers get a DataSet object rather than an exception in both cases.
    ''' </summary>
    Public Function Random_FillDataset(ByVal cmd As String, ByVal cmdType As System.Data.CommandType, ByVal Path As String, Optional ByVal parameters() As System.Data.OleDb.OleDbParameter = Nothing) As System.Data.DataSet
        Dim ds As New System.Data.DataSet
        Dim cn As System.Data.OleDb.OleDbConnection = Nothing
        Dim cmond As System.Data.OleDb.OleDbCommand = Nothing
        Dim oda As System.Data.OleDb.OleDbDataAdapter = Nothing
        Dim connection As OleDbConnection
        ' The demo flag switches the source to a fixed Access database instead of the Excel
        ' workbook at Path.
        If gREeCAATDemo Then
            connection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            connection = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & Path & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        ' The connection is opened outside the Try, so a failure to open goes straight to the
        ' caller.
        connection.Open()
        cn = connection
        Try

            Try
                cmond = New System.Data.OleDb.OleDbCommand(cmd, connection)
                cmond.CommandType = cmdType
                ' A 300-second timeout gives long sampling queries time to finish.
                cmond.CommandTimeout = 300
                Call AssignParameters(cmond, parameters)
                oda = New System.Data.OleDb.OleDbDataAdapter(cmond)
                ' Fill creates the result table in ds, and callers read it as Tables(0).
                oda.Fill(ds)
                cmond.Cancel()
                connection.Close()
            Catch exp As System.Data.OleDb.OleDbException
                ' The connection is closed before the message is shown.
                connection.Close()
                MessageBox.Show("Please check the given criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        Catch
            ' This block runs only for exceptions that are not OleDbException.
            If Not cn Is Nothing Then
                cn.Dispose()
            End If
            If Not cmond Is Nothing Then
                cmond.Dispose()
            End If
            If Not oda Is Nothing Then
                oda.Dispose()
            End If
        End Try
        Return ds
    End Function
End Class

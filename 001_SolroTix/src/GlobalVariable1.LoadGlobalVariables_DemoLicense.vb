' Reads the active Excel workbook's schema through the ACE OLE DB provider, then copies the active
' sheet into a fixed local Access database, keeping at most 5000 rows. LoadForm must run first,
' because it sets the shared workbook path s and table name tabname that
' LoadGlobalVariables_DemoLicense uses. The copy is made with SELECT INTO, then an autoincrement
' column is added to number the rows and cut the table down.
Imports System.Data.OleDb


Partial Public Class GlobalVariable1

    ''' <summary>
    ''' Saves the active workbook, sheet name and index in shared fields, then opens either the
    ''' Access database (demo flag set) or the workbook itself to fill SchemaTable1 with table names
    ''' and SchemaTable2 with the active sheet's columns.
    ''' </summary>
    Public Shared Function LoadForm() As String
        Dim objConnection As New OleDb.OleDbConnection
        objExcel = Globals.ThisAddIn.Application
        Dim Filepath As String = ""
        s = objExcel.ActiveWorkbook.FullName
        objWorkBook = objExcel.ActiveWorkbook
        AVSheet = objExcel.ActiveSheet.Name
        AVSIndex = objExcel.ActiveSheet.index
        Dim dt As New DataTable
        If gREeCAATDemo = True Then
            objConnection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            objConnection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        objConnection.Open()
        ' Null restrictions return every table, and each table name is added to a combo box on a
        ' form that is created here but not shown.
        SchemaTable1 = objConnection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing})
        Dim i As Integer
        Dim dumycombo As New DumyComboForm
        For i = 0 To SchemaTable1.Rows.Count - 1
            dumycombo.ComboBox1.Items.Add(SchemaTable1.Rows(i)!TABLE_NAME.ToString())
        Next
        ' Excel OLE DB exposes a worksheet as a table whose name ends in a dollar sign, so sheet
        ' Data becomes Data$, which limits the column schema to that sheet.
        tabname = AVSheet & "$"
        SchemaTable2 = objConnection.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Columns, New Object() {Nothing, Nothing, tabname, Nothing})
        objConnection.Close()
        Return 0
    End Function

    Public Shared Function LoadGlobalVariables_DemoLicense() As String
        Try
            ' Drops any earlier copy so that SELECT INTO can create the table again.
            Call DropIfExists(tabname)
            Dim objConnection As New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            objConnection.Open()
            Dim sSql As OleDb.OleDbCommand
            Dim Filedfields As String = Nothing
            ' The ordered field list is used only when its count matches gCFAllFields; otherwise
            ' every field in gCFAllFields is used.
            If gCFOrderFields.Count = gCFAllFields.Count Then
                For i As Integer = 0 To gCFOrderFields.Count - 1
                    Filedfields = Filedfields + gCFOrderFields.Item(i).ToString + ","
                Next
            Else
                For i As Integer = 0 To gCFAllFields.Count - 1
                    Filedfields = Filedfields + gCFAllFields.Item(i).ToString + ","
                Next
            End If
            ' Removes the trailing comma, so "A,B," becomes "A,B".
            Filedfields = Filedfields.TrimEnd(","c)
            ' The bracketed database path makes SELECT INTO write into the external Access file
            ' from the workbook connection.
            QryString = "SELECT " & Filedfields & " INTO [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[" & tabname & "] FROM [" & tabname & "]  "
            sSql = New OleDb.OleDbCommand(QryString, objConnection)
            sSql.ExecuteNonQuery()
            sSql.Cancel()
            objConnection.Close()
            Using objConnection1 As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                objConnection1.Open()
                QryString = Nothing
                ' The autoincrement column numbers the copied rows, giving the row count used by
                ' the cap below.
                QryString = "Alter table [" & tabname & "] add column [SC_NO] autoincrement"
                sSql = New OleDb.OleDbCommand(QryString, objConnection1)
                sSql.ExecuteNonQuery()
                sSql.Cancel()
                QryString = Nothing
                ' Keeps at most 5000 rows: with 7000 rows, SC_NO 5001 to 7000 are deleted.
                QryString = "Delete * From [" & tabname & "] Where [SC_NO]>5000"
                sSql = New OleDb.OleDbCommand(QryString, objConnection1)
                sSql.ExecuteNonQuery()
                sSql.Cancel()
                objConnection1.Close()
            End Using
        Catch ex As Exception

        End Try
        Return String.Empty
    End Function

End Class

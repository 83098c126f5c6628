Partial Public Class FrmBenfordsLaw
    Inherits System.Windows.Forms.Form
    '
    Public Shared Function GetContentFromDB123JetRC10(ByVal strFileName As String, ByVal strSQLStatement As String)
        '
        ' Connection string is used for ODBC, OLEDB and other commands.
        '
        ' ADODB Connection
        Dim cnADODB As New ADODB.Connection
        '
        Dim strConnectionString As String
        ' Each GetContentFromDB123JetRC function runs one SQL statement against one source and
        ' hands back an ADO recordset. All nine have the same body, so a change made to one has to
        ' be made to the others to keep them alike.
        Dim srtsql As String
        ' The recordset is created before the Try, so it exists even when opening fails. The
        ' caller then gets a closed recordset rather than Nothing, and must check its State before
        ' reading fields or moving through it.
        Dim Recordset1 As ADODB.Recordset
        '
        If gREeCAATDemo = True Then
            ' In demo mode the query reads the demo Access database at this fixed path under
            ' ProgramData, so strSQLStatement must name tables that exist in that file.
            strConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" + "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            ' Otherwise the workbook named by s is read through the ACE Excel driver. HDR=YES
            ' makes the first row of each sheet the column names, so queries refer to columns by
            ' header text and the header row does not come back as data.
            strConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" + "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If
        '
        ' DB Example
        srtsql = strSQLStatement
        '
        ' Recordet set 1 definition
        Recordset1 = New ADODB.Recordset
        '
        ' try DB - file access.......
        Try
            '
            ' connection properties
            cnADODB.ConnectionString = strConnectionString
            ' Read mode keeps this connection from changing the workbook or database. Opening it
            ' first means an unreachable source fails here, before the query runs.
            cnADODB.Mode = ADODB.ConnectModeEnum.adModeRead
            '
            ' connection open
            cnADODB.Open()
            '
            ' recordset open
            '
            ' Cursor Types
            '
            ' adOpenDynamic    2  dynamic
            ' using a dynamic cursor, all of the types of movement, from
            ' backward to forward, bookmark and absolute, are allowed
            ' additions, changes and deletions by other users ar visible

            ' adOpenForwardOnly   0  forwOnly
            ' a forward - only type-cursor
            ' this is the default cursor type

            ' adOpenKeySet    1  keySet
            ' allows all types of movement from beginning to end

            ' adOpenStatic    3  static
            ' a static cursor
            ' additions, changes or deletions by other users are not visible
            '
            ' Lock Types
            ' adLockOptimistic    3   optimistic
            ' Optimistic locking record only lock the record during the update
            ' adLockReadOnly  1   readOnly
            ' read-only records
            '
            Recordset1.Open(srtsql, strConnectionString, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch exc As Exception
            '
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            '
        End Try

        ' The state check is needed because calling Close on a connection that never opened raises
        ' an error. This line is outside the Try, so that error would reach the caller instead of
        ' the message box.
        If cnADODB.State = ADODB.ObjectStateEnum.adStateOpen Then
            ' Closing here leaves the returned recordset usable. It was opened with the connection
            ' string, not with cnADODB, so ADO gave it a connection of its own.
            cnADODB.Close()
        End If

        ' The function has no As clause, so the result is typed Object and callers use it
        ' late-bound or cast it to ADODB.Recordset. On any failure only the general message is
        ' shown, and the exception text is dropped.
        Return Recordset1

    End Function
    '
    Public Shared Function GetContentFromDB123JetRC11(ByVal strFileName As String, ByVal strSQLStatement As String)
        '
        ' Connection string is used for ODBC, OLEDB and other commands.
        '
        ' ADODB Connection
        Dim cnADODB As New ADODB.Connection
        '
        Dim strConnectionString As String
        ' The steps and rules are the same as in GetContentFromDB123JetRC10. A failed open or a
        ' failed query both end in a closed recordset, not an exception.
        Dim srtsql As String
        Dim Recordset1 As ADODB.Recordset
        '
        If gREeCAATDemo = True Then
            strConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" + "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            ' The header row of the sheet supplies the column names here too, so renaming a
            ' heading in the workbook breaks queries that use the old name.
            strConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" + "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If
        '
        ' DB Example
        srtsql = strSQLStatement
        '
        ' Recordet set 1 definition
        Recordset1 = New ADODB.Recordset
        '
        ' try DB - file access.......
        Try
            '
            ' connection properties
            cnADODB.ConnectionString = strConnectionString
            cnADODB.Mode = ADODB.ConnectModeEnum.adModeRead
            '
            ' connection open
            cnADODB.Open()
            '
            ' recordset open
            '
            ' Cursor Types
            '
            ' adOpenDynamic    2  dynamic
            ' using a dynamic cursor, all of the types of movement, from
            ' backward to forward, bookmark and absolute, are allowed
            ' additions, changes and deletions by other users ar visible

            ' adOpenForwardOnly   0  forwOnly
            ' a forward - only type-cursor
            ' this is the default cursor type

            ' adOpenKeySet    1  keySet
            ' allows all types of movement from beginning to end

            ' adOpenStatic    3  static
            ' a static cursor
            ' additions, changes or deletions by other users are not visible
            '
            ' Lock Types
            ' adLockOptimistic    3   optimistic
            ' Optimistic locking record only lock the record during the update
            ' adLockReadOnly  1   readOnly
            ' read-only records
            '
            Recordset1.Open(srtsql, strConnectionString, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch exc As Exception
            '
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            '
        End Try

        ' This check guards the Close outside the Try. Without it, a source that could not be
        ' opened would raise a second error here.
        If cnADODB.State = ADODB.ObjectStateEnum.adStateOpen Then
            cnADODB.Close()
        End If

        Return Recordset1

    End Function
    '
    Public Shared Function GetContentFromDB123JetRC12(ByVal strFileName As String, ByVal strSQLStatement As String)
        '
        ' Connection string is used for ODBC, OLEDB and other commands.
        '
        ' ADODB Connection
        Dim cnADODB As New ADODB.Connection
        '
        Dim strConnectionString As String
        ' This is the same read-only, keyset-cursor query as the other variants. The recordset can
        ' be moved forward and backward, but its rows cannot be updated.
        Dim srtsql As String
        Dim Recordset1 As ADODB.Recordset
        '
        If gREeCAATDemo = True Then
            strConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" + "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            ' The workbook path comes from s at the moment of the call, so s must already hold the
            ' chosen file before this runs.
            strConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" + "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If
        '
        ' DB Example
        srtsql = strSQLStatement
        '
        ' Recordet set 1 definition
        Recordset1 = New ADODB.Recordset
        '
        ' try DB - file access.......
        Try
            '
            ' connection properties
            cnADODB.ConnectionString = strConnectionString
            cnADODB.Mode = ADODB.ConnectModeEnum.adModeRead
            '
            ' connection open
            cnADODB.Open()
            '
            ' recordset open
            '
            ' Cursor Types
            '
            ' adOpenDynamic    2  dynamic
            ' using a dynamic cursor, all of the types of movement, from
            ' backward to forward, bookmark and absolute, are allowed
            ' additions, changes and deletions by other users ar visible

            ' adOpenForwardOnly   0  forwOnly
            ' a forward - only type-cursor
            ' this is the default cursor type

            ' adOpenKeySet    1  keySet
            ' allows all types of movement from beginning to end

            ' adOpenStatic    3  static
            ' a static cursor
            ' additions, changes or deletions by other users are not visible
            '
            ' Lock Types
            ' adLockOptimistic    3   optimistic
            ' Optimistic locking record only lock the record during the update
            ' adLockReadOnly  1   readOnly
            ' read-only records
            '
            Recordset1.Open(srtsql, strConnectionString, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch exc As Exception
            '
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            '
        End Try

        ' Closing cnADODB does not close the returned recordset, because the recordset holds its
        ' own connection.
        If cnADODB.State = ADODB.ObjectStateEnum.adStateOpen Then
            cnADODB.Close()
        End If

        Return Recordset1

    End Function
    '
    Public Shared Function GetContentFromDB123JetRC13(ByVal strFileName As String, ByVal strSQLStatement As String)
        '
        ' Connection string is used for ODBC, OLEDB and other commands.
        '
        ' ADODB Connection
        Dim cnADODB As New ADODB.Connection
        '
        Dim strConnectionString As String
        ' The recordset comes back open on success and closed on failure. Callers tell the two
        ' apart by its State, since Nothing is never returned.
        Dim srtsql As String
        Dim Recordset1 As ADODB.Recordset
        '
        If gREeCAATDemo = True Then
            strConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" + "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            ' Column names in queries against the workbook are the header texts of the first row,
            ' because HDR=YES.
            strConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" + "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If
        '
        ' DB Example
        srtsql = strSQLStatement
        '
        ' Recordet set 1 definition
        Recordset1 = New ADODB.Recordset
        '
        ' try DB - file access.......
        Try
            '
            ' connection properties
            cnADODB.ConnectionString = strConnectionString
            cnADODB.Mode = ADODB.ConnectModeEnum.adModeRead
            '
            ' connection open
            cnADODB.Open()
            '
            ' recordset open
            '
            ' Cursor Types
            '
            ' adOpenDynamic    2  dynamic
            ' using a dynamic cursor, all of the types of movement, from
            ' backward to forward, bookmark and absolute, are allowed
            ' additions, changes and deletions by other users ar visible

            ' adOpenForwardOnly   0  forwOnly
            ' a forward - only type-cursor
            ' this is the default cursor type

            ' adOpenKeySet    1  keySet
            ' allows all types of movement from beginning to end

            ' adOpenStatic    3  static
            ' a static cursor
            ' additions, changes or deletions by other users are not visible
            '
            ' Lock Types
            ' adLockOptimistic    3   optimistic
            ' Optimistic locking record only lock the record during the update
            ' adLockReadOnly  1   readOnly
            ' read-only records
            '
            Recordset1.Open(srtsql, strConnectionString, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch exc As Exception
            '
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            '
        End Try

        ' The open-state test is needed because Close on an unopened connection raises an error
        ' outside the Try.
        If cnADODB.State = ADODB.ObjectStateEnum.adStateOpen Then
            cnADODB.Close()
        End If

        Return Recordset1

    End Function
    '
    Public Shared Function GetContentFromDB123JetRC14(ByVal strFileName As String, ByVal strSQLStatement As String)
        '
        ' Connection string is used for ODBC, OLEDB and other commands.
        '
        ' ADODB Connection
        Dim cnADODB As New ADODB.Connection
        '
        Dim strConnectionString As String
        ' This function follows the same steps as GetContentFromDB123JetRC10. Only the function
        ' name differs.
        Dim srtsql As String
        Dim Recordset1 As ADODB.Recordset
        '
        If gREeCAATDemo = True Then
            strConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" + "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            ' The workbook at s is opened for reading only, and the first row of each sheet serves
            ' as column names.
            strConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" + "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If
        '
        ' DB Example
        srtsql = strSQLStatement
        '
        ' Recordet set 1 definition
        Recordset1 = New ADODB.Recordset
        '
        ' try DB - file access.......
        Try
            '
            ' connection properties
            cnADODB.ConnectionString = strConnectionString
            cnADODB.Mode = ADODB.ConnectModeEnum.adModeRead
            '
            ' connection open
            cnADODB.Open()
            '
            ' recordset open
            '
            ' Cursor Types
            '
            ' adOpenDynamic    2  dynamic
            ' using a dynamic cursor, all of the types of movement, from
            ' backward to forward, bookmark and absolute, are allowed
            ' additions, changes and deletions by other users ar visible

            ' adOpenForwardOnly   0  forwOnly
            ' a forward - only type-cursor
            ' this is the default cursor type

            ' adOpenKeySet    1  keySet
            ' allows all types of movement from beginning to end

            ' adOpenStatic    3  static
            ' a static cursor
            ' additions, changes or deletions by other users are not visible
            '
            ' Lock Types
            ' adLockOptimistic    3   optimistic
            ' Optimistic locking record only lock the record during the update
            ' adLockReadOnly  1   readOnly
            ' read-only records
            '
            Recordset1.Open(srtsql, strConnectionString, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch exc As Exception
            '
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            '
        End Try

        ' When the source could not be opened, cnADODB stays closed, and this test skips the Close
        ' that would otherwise fail.
        If cnADODB.State = ADODB.ObjectStateEnum.adStateOpen Then
            cnADODB.Close()
        End If

        Return Recordset1

    End Function
    '
    Public Shared Function GetContentFromDB123JetRC15(ByVal strFileName As String, ByVal strSQLStatement As String)
        '
        ' Connection string is used for ODBC, OLEDB and other commands.
        '
        ' ADODB Connection
        Dim cnADODB As New ADODB.Connection
        '
        Dim strConnectionString As String
        ' The SQL text is passed to the provider unchanged, so it must use the syntax of the ACE
        ' provider for the chosen source.
        Dim srtsql As String
        Dim Recordset1 As ADODB.Recordset
        '
        If gREeCAATDemo = True Then
            strConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" + "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            ' Queries against the workbook use its first-row headers as column names, because
            ' HDR=YES.
            strConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" + "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If
        '
        ' DB Example
        srtsql = strSQLStatement
        '
        ' Recordet set 1 definition
        Recordset1 = New ADODB.Recordset
        '
        ' try DB - file access.......
        Try
            '
            ' connection properties
            cnADODB.ConnectionString = strConnectionString
            cnADODB.Mode = ADODB.ConnectModeEnum.adModeRead
            '
            ' connection open
            cnADODB.Open()
            '
            ' recordset open
            '
            ' Cursor Types
            '
            ' adOpenDynamic    2  dynamic
            ' using a dynamic cursor, all of the types of movement, from
            ' backward to forward, bookmark and absolute, are allowed
            ' additions, changes and deletions by other users ar visible

            ' adOpenForwardOnly   0  forwOnly
            ' a forward - only type-cursor
            ' this is the default cursor type

            ' adOpenKeySet    1  keySet
            ' allows all types of movement from beginning to end

            ' adOpenStatic    3  static
            ' a static cursor
            ' additions, changes or deletions by other users are not visible
            '
            ' Lock Types
            ' adLockOptimistic    3   optimistic
            ' Optimistic locking record only lock the record during the update
            ' adLockReadOnly  1   readOnly
            ' read-only records
            '
            Recordset1.Open(srtsql, strConnectionString, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch exc As Exception
            '
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            '
        End Try

        ' The returned recordset stays usable after this Close, because it was opened with its own
        ' connection from the connection string.
        If cnADODB.State = ADODB.ObjectStateEnum.adStateOpen Then
            cnADODB.Close()
        End If

        Return Recordset1

    End Function
    '
    Public Shared Function GetContentFromDB123JetRC16(ByVal strFileName As String, ByVal strSQLStatement As String)
        '
        ' Connection string is used for ODBC, OLEDB and other commands.
        '
        ' ADODB Connection
        Dim cnADODB As New ADODB.Connection
        '
        Dim strConnectionString As String
        ' A failure anywhere in the Try returns a closed recordset after the message. Check State
        ' before use.
        Dim srtsql As String
        Dim Recordset1 As ADODB.Recordset
        '
        If gREeCAATDemo = True Then
            strConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" + "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            ' The workbook at s is read with its first row as column names.
            strConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" + "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If
        '
        ' DB Example
        srtsql = strSQLStatement
        '
        ' Recordet set 1 definition
        Recordset1 = New ADODB.Recordset
        '
        ' try DB - file access.......
        Try
            '
            ' connection properties
            cnADODB.ConnectionString = strConnectionString
            cnADODB.Mode = ADODB.ConnectModeEnum.adModeRead
            '
            ' connection open
            cnADODB.Open()
            '
            ' recordset open
            '
            ' Cursor Types
            '
            ' adOpenDynamic    2  dynamic
            ' using a dynamic cursor, all of the types of movement, from
            ' backward to forward, bookmark and absolute, are allowed
            ' additions, changes and deletions by other users ar visible

            ' adOpenForwardOnly   0  forwOnly
            ' a forward - only type-cursor
            ' this is the default cursor type

            ' adOpenKeySet    1  keySet
            ' allows all types of movement from beginning to end

            ' adOpenStatic    3  static
            ' a static cursor
            ' additions, changes or deletions by other users are not visible
            '
            ' Lock Types
            ' adLockOptimistic    3   optimistic
            ' Optimistic locking record only lock the record during the update
            ' adLockReadOnly  1   readOnly
            ' read-only records
            '
            Recordset1.Open(srtsql, strConnectionString, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch exc As Exception
            '
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            '
        End Try

        ' This test keeps Close from raising an error when the connection never opened.
        If cnADODB.State = ADODB.ObjectStateEnum.adStateOpen Then
            cnADODB.Close()
        End If

        Return Recordset1

    End Function
    '
    Public Shared Function GetContentFromDB123JetRC17(ByVal strFileName As String, ByVal strSQLStatement As String)
        '
        ' Connection string is used for ODBC, OLEDB and other commands.
        '
        ' ADODB Connection
        Dim cnADODB As New ADODB.Connection
        '
        Dim strConnectionString As String
        ' The steps are identical to GetContentFromDB123JetRC10, so a change here should be made
        ' in every variant.
        Dim srtsql As String
        Dim Recordset1 As ADODB.Recordset
        '
        If gREeCAATDemo = True Then
            strConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" + "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            ' The header row of each sheet names the columns, because HDR=YES.
            strConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" + "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If
        '
        ' DB Example
        srtsql = strSQLStatement
        '
        ' Recordet set 1 definition
        Recordset1 = New ADODB.Recordset
        '
        ' try DB - file access.......
        Try
            '
            ' connection properties
            cnADODB.ConnectionString = strConnectionString
            cnADODB.Mode = ADODB.ConnectModeEnum.adModeRead
            '
            ' connection open
            cnADODB.Open()
            '
            ' recordset open
            '
            ' Cursor Types
            '
            ' adOpenDynamic    2  dynamic
            ' using a dynamic cursor, all of the types of movement, from
            ' backward to forward, bookmark and absolute, are allowed
            ' additions, changes and deletions by other users ar visible

            ' adOpenForwardOnly   0  forwOnly
            ' a forward - only type-cursor
            ' this is the default cursor type

            ' adOpenKeySet    1  keySet
            ' allows all types of movement from beginning to end

            ' adOpenStatic    3  static
            ' a static cursor
            ' additions, changes or deletions by other users are not visible
            '
            ' Lock Types
            ' adLockOptimistic    3   optimistic
            ' Optimistic locking record only lock the record during the update
            ' adLockReadOnly  1   readOnly
            ' read-only records
            '
            Recordset1.Open(srtsql, strConnectionString, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch exc As Exception
            '
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

            '
        End Try

        ' The connection is closed only when it actually opened. The recordset keeps its own
        ' connection.
        If cnADODB.State = ADODB.ObjectStateEnum.adStateOpen Then
            cnADODB.Close()
        End If

        Return Recordset1

    End Function
    '
    Public Shared Function GetContentFromDB123JetRC18(ByVal strFileName As String, ByVal strSQLStatement As String)
        '
        ' Connection string is used for ODBC, OLEDB and other commands.
        '
        ' ADODB Connection
        Dim cnADODB As New ADODB.Connection
        '
        Dim strConnectionString As String
        ' The last variant follows the same rules: the query is read-only and uses a keyset
        ' cursor, and a closed recordset comes back when opening fails.
        Dim srtsql As String
        Dim Recordset1 As ADODB.Recordset
        '
        If gREeCAATDemo = True Then
            strConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;" + "Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            ' The workbook path is taken from s, and the first row of each sheet serves as column
            ' names.
            strConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" + "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
        End If
        '
        ' DB Example
        srtsql = strSQLStatement
        '
        ' Recordet set 1 definition
        Recordset1 = New ADODB.Recordset
        '
        ' try DB - file access.......
        Try
            '
            ' connection properties
            cnADODB.ConnectionString = strConnectionString
            cnADODB.Mode = ADODB.ConnectModeEnum.adModeRead
            '
            ' connection open
            cnADODB.Open()
            '
            ' recordset open
            '
            ' Cursor Types
            '
            ' adOpenDynamic    2  dynamic
            ' using a dynamic cursor, all of the types of movement, from
            ' backward to forward, bookmark and absolute, are allowed
            ' additions, changes and deletions by other users ar visible

            ' adOpenForwardOnly   0  forwOnly
            ' a forward - only type-cursor
            ' this is the default cursor type

            ' adOpenKeySet    1  keySet
            ' allows all types of movement from beginning to end

            ' adOpenStatic    3  static
            ' a static cursor
            ' additions, changes or deletions by other users are not visible
            '
            ' Lock Types
            ' adLockOptimistic    3   optimistic
            ' Optimistic locking record only lock the record during the update
            ' adLockReadOnly  1   readOnly
            ' read-only records
            '
            Recordset1.Open(srtsql, strConnectionString, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch exc As Exception
            '
            MessageBox.Show(PRISAREX_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            '
        End Try

        ' This test prevents the error that Close raises on a connection that never opened.
        If cnADODB.State = ADODB.ObjectStateEnum.adStateOpen Then
            cnADODB.Close()
        End If

        Return Recordset1

    End Function
    '
End Class

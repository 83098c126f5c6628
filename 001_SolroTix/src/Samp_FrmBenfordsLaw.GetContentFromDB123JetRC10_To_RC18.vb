' Nine shared functions, RC10 through RC18, each run a caller-supplied SQL query through the ACE
' OLE DB provider and return a read-only ADODB recordset typed as Object. Each chooses its data
' source from the shared GREeCAATDemo flag. When the flag is True the source is a fixed Access
' database file. Otherwise it is the Excel workbook whose path is held in the shared variable s.
' An explicit connection is opened in read mode, while the recordset opens its own connection from
' the same string, so the returned rows stay readable after the explicit connection is closed.
' Failures are reported in a message box rather than thrown, so callers must check whether the
' returned recordset is open.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class Samp_FrmBenfordsLaw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Callers must cast the Object result to ADODB.Recordset. On success it is open with a keyset
    ''' cursor. On any failure it is the unopened instance created below, and its State is
    ''' adStateClosed.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC10(ByVal strFileName As String, ByVal strSQLStatement As String) As Object


        ' Created before the Try so that the State check after it can still run when Open throws.
        Dim oADODBConnection123 As New ADODB.Connection
        Dim oStr123 As String
        Dim strFileNameN123 As String


        Dim strSQLStatement123 As String
        Dim oRS_GetContentFromDB123JetRC10_F As ADODB.Recordset


        ' The flag is read at call time, so changing it between calls sends the same query to the
        ' Access file or to the workbook. The SQL must name tables that exist in whichever source
        ' is chosen.
        If GREeCAATDemo = True Then
            strFileNameN123 = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            ' Chr(34) wraps the Extended Properties value in double quotes because the value
            ' contains its own semicolons; without the quotes the parser would end the value after
            ' "Excel 12.0". HDR=YES takes column names from the first sheet row, so queries refer
            ' to fields by header text, and that row is not returned as data.
            strFileNameN123 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34)
        End If


        strSQLStatement123 = strSQLStatement


        ' Instantiated outside the Try so the return value is never Nothing, even when the
        ' connection fails to open.
        oRS_GetContentFromDB123JetRC10_F = New ADODB.Recordset

        Try

            oADODBConnection123.ConnectionString = strFileNameN123
            ' Mode has to be set before Open, because ADO rejects a change of mode on an open
            ' connection.
            oADODBConnection123.Mode = ADODB.ConnectModeEnum.adModeRead
            oADODBConnection123.Open()
            ' Passing the connection string instead of the connection object makes ADO open a
            ' separate implicit connection owned by the recordset. That is why closing
            ' oADODBConnection123 afterwards leaves the rows available. The keyset cursor supports
            ' RecordCount and backward moves, and the read-only lock rejects edits.
            oRS_GetContentFromDB123JetRC10_F.Open(strSQLStatement123, strFileNameN123, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            ' The exception detail is dropped and the user sees only the shared WINCER_Err_Msg
            ' text. Execution then falls through to the cleanup and return below.
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ' The state test avoids calling Close on a connection that never opened, which ADO would
        ' reject with an error raised outside the Try.
        If oADODBConnection123.State <> ADODB.ObjectStateEnum.adStateClosed Then oADODBConnection123.Close()
        Return oRS_GetContentFromDB123JetRC10_F

    End Function

    ''' <summary>
    ''' Same contract as GetContentFromDB123JetRC10. The body differs only in local names, so the
    ''' two behave differently only if one of them is edited alone.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC11(ByVal strFileName As String, ByVal strSQLStatement As String) As Object


        Dim oADODBConnection123 As New ADODB.Connection
        Dim oStr123 As String
        Dim strFileNameN123 As String

        Dim strSQLStatement123 As String
        Dim oRS_GetContentFromDB123JetRC11_F As ADODB.Recordset


        If GREeCAATDemo = True Then
            strFileNameN123 = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            ' For example, if s holds C:\data\ledger.xlsx, the result is Data
            ' Source=C:\data\ledger.xlsx;Extended Properties="Excel 12.0;HDR=YES;".
            strFileNameN123 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34)
        End If


        strSQLStatement123 = strSQLStatement


        oRS_GetContentFromDB123JetRC11_F = New ADODB.Recordset

        Try

            oADODBConnection123.ConnectionString = strFileNameN123
            oADODBConnection123.Mode = ADODB.ConnectModeEnum.adModeRead
            oADODBConnection123.Open()
            ' In workbook mode a sheet is queried as a table written with a trailing dollar sign
            ' in brackets, such as [Sheet1$]. In demo mode the SQL names Access tables instead.
            oRS_GetContentFromDB123JetRC11_F.Open(strSQLStatement123, strFileNameN123, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            ' After a failed query the recordset stays closed. Reading Fields or calling MoveFirst
            ' on it raises an error, so callers test State first.
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        If oADODBConnection123.State <> ADODB.ObjectStateEnum.adStateClosed Then oADODBConnection123.Close()
        Return oRS_GetContentFromDB123JetRC11_F

    End Function

    ''' <summary>
    ''' Identical in behaviour to RC10: it returns the same kind of recordset from the same source
    ''' for a given SQL string.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC12(ByVal strFileName As String, ByVal strSQLStatement As String) As Object


        Dim oADODBConnection123 As New ADODB.Connection
        Dim oStr123 As String
        Dim strFileNameN123 As String

        Dim strSQLStatement123 As String
        Dim oRS_GetContentFromDB123JetRC12_F As ADODB.Recordset


        ' Both branches use the same provider, so only the Data Source and Extended Properties
        ' segments change with the flag.
        If GREeCAATDemo = True Then
            strFileNameN123 = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            strFileNameN123 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34)
        End If

        strSQLStatement123 = strSQLStatement


        oRS_GetContentFromDB123JetRC12_F = New ADODB.Recordset

        Try

            oADODBConnection123.ConnectionString = strFileNameN123
            oADODBConnection123.Mode = ADODB.ConnectModeEnum.adModeRead
            oADODBConnection123.Open()
            oRS_GetContentFromDB123JetRC12_F.Open(strSQLStatement123, strFileNameN123, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        If oADODBConnection123.State <> ADODB.ObjectStateEnum.adStateClosed Then oADODBConnection123.Close()
        Return oRS_GetContentFromDB123JetRC12_F

    End Function

    ''' <summary>
    ''' Same query routine as RC10, with its own local connection and recordset, so no state is
    ''' shared between calls except the flag, s and the message text.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC13(ByVal strFileName As String, ByVal strSQLStatement As String) As Object


        Dim oADODBConnection123 As New ADODB.Connection
        Dim oStr123 As String
        Dim strFileNameN123 As String

        Dim strSQLStatement123 As String
        Dim oRS_GetContentFromDB123JetRC13_F As ADODB.Recordset


        If GREeCAATDemo = True Then
            strFileNameN123 = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            ' s is read when this line runs, so it must already hold the workbook path before the
            ' call when the flag is False.
            strFileNameN123 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34)
        End If
        strSQLStatement123 = strSQLStatement

        oRS_GetContentFromDB123JetRC13_F = New ADODB.Recordset

        Try

            oADODBConnection123.ConnectionString = strFileNameN123
            oADODBConnection123.Mode = ADODB.ConnectModeEnum.adModeRead
            oADODBConnection123.Open()
            ' Keyset mode makes RecordCount return the real row count instead of -1, which
            ' forward-only cursors report.
            oRS_GetContentFromDB123JetRC13_F.Open(strSQLStatement123, strFileNameN123, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        If oADODBConnection123.State <> ADODB.ObjectStateEnum.adStateClosed Then oADODBConnection123.Close()
        Return oRS_GetContentFromDB123JetRC13_F

    End Function

    ''' <summary>
    ''' Another copy of the RC10 routine. It also returns a closed Recordset rather than Nothing
    ''' when anything in the Try fails.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC14(ByVal strFileName As String, ByVal strSQLStatement As String) As Object


        Dim oADODBConnection123 As New ADODB.Connection
        Dim oStr123 As String
        Dim strFileNameN123 As String

        Dim strSQLStatement123 As String
        Dim oRS_GetContentFromDB123JetRC14_F As ADODB.Recordset


        If GREeCAATDemo = True Then
            strFileNameN123 = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            ' The Excel 12.0 setting selects the ACE workbook driver, which is the reason the
            ' provider is ACE 12.0 rather than the older Jet provider.
            strFileNameN123 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34)
        End If

        strSQLStatement123 = strSQLStatement

        oRS_GetContentFromDB123JetRC14_F = New ADODB.Recordset

        Try

            oADODBConnection123.ConnectionString = strFileNameN123
            oADODBConnection123.Mode = ADODB.ConnectModeEnum.adModeRead
            oADODBConnection123.Open()
            oRS_GetContentFromDB123JetRC14_F.Open(strSQLStatement123, strFileNameN123, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ' After this line only the recordset's own connection stays open; it is released when the
        ' caller closes the recordset.
        If oADODBConnection123.State <> ADODB.ObjectStateEnum.adStateClosed Then oADODBConnection123.Close()
        Return oRS_GetContentFromDB123JetRC14_F

    End Function

    ''' <summary>
    ''' Same routine as RC10. Each call opens two connections, the explicit one and the recordset's
    ''' own, and the explicit one is closed before returning.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC15(ByVal strFileName As String, ByVal strSQLStatement As String) As Object


        Dim oADODBConnection123 As New ADODB.Connection
        Dim oStr123 As String
        Dim strFileNameN123 As String


        Dim strSQLStatement123 As String
        Dim oRS_GetContentFromDB123JetRC15_F As ADODB.Recordset


        If GREeCAATDemo = True Then
            strFileNameN123 = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            strFileNameN123 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34)
        End If

        strSQLStatement123 = strSQLStatement

        oRS_GetContentFromDB123JetRC15_F = New ADODB.Recordset

        Try

            oADODBConnection123.ConnectionString = strFileNameN123
            oADODBConnection123.Mode = ADODB.ConnectModeEnum.adModeRead
            oADODBConnection123.Open()
            ' The SQL string is passed unchanged, so any quoting of sheet or field names must
            ' already be in strSQLStatement.
            oRS_GetContentFromDB123JetRC15_F.Open(strSQLStatement123, strFileNameN123, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        If oADODBConnection123.State <> ADODB.ObjectStateEnum.adStateClosed Then oADODBConnection123.Close()
        Return oRS_GetContentFromDB123JetRC15_F

    End Function

    ''' <summary>
    ''' Same routine as RC10, returning a read-only keyset recordset or, after an error, an unopened
    ''' one.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC16(ByVal strFileName As String, ByVal strSQLStatement As String) As Object


        Dim oADODBConnection123 As New ADODB.Connection
        Dim oStr123 As String
        Dim strFileNameN123 As String


        Dim strSQLStatement123 As String
        Dim oRS_GetContentFromDB123JetRC16_F As ADODB.Recordset


        If GREeCAATDemo = True Then
            strFileNameN123 = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            strFileNameN123 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34)
        End If

        strSQLStatement123 = strSQLStatement

        oRS_GetContentFromDB123JetRC16_F = New ADODB.Recordset

        Try

            oADODBConnection123.ConnectionString = strFileNameN123
            oADODBConnection123.Mode = ADODB.ConnectModeEnum.adModeRead
            oADODBConnection123.Open()
            ' A syntax error in the SQL surfaces here as an exception and ends up as the message
            ' box below.
            oRS_GetContentFromDB123JetRC16_F.Open(strSQLStatement123, strFileNameN123, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        If oADODBConnection123.State <> ADODB.ObjectStateEnum.adStateClosed Then oADODBConnection123.Close()
        Return oRS_GetContentFromDB123JetRC16_F

    End Function

    ''' <summary>
    ''' Same routine as RC10. Its result depends only on the SQL text, the flag and s at call time.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC17(ByVal strFileName As String, ByVal strSQLStatement As String) As Object


        Dim oADODBConnection123 As New ADODB.Connection
        Dim oStr123 As String
        Dim strFileNameN123 As String

        Dim strSQLStatement123 As String
        Dim oRS_GetContentFromDB123JetRC17_F As ADODB.Recordset

        If GREeCAATDemo = True Then
            strFileNameN123 = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            strFileNameN123 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34)
        End If
        strSQLStatement123 = strSQLStatement


        oRS_GetContentFromDB123JetRC17_F = New ADODB.Recordset

        Try

            oADODBConnection123.ConnectionString = strFileNameN123
            oADODBConnection123.Mode = ADODB.ConnectModeEnum.adModeRead
            oADODBConnection123.Open()
            ' The read-only lock means the returned rows cannot be updated through this recordset;
            ' write-back has to go through another path.
            oRS_GetContentFromDB123JetRC17_F.Open(strSQLStatement123, strFileNameN123, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        If oADODBConnection123.State <> ADODB.ObjectStateEnum.adStateClosed Then oADODBConnection123.Close()
        Return oRS_GetContentFromDB123JetRC17_F

    End Function

    ''' <summary>
    ''' Last copy of the RC10 routine, with the same source choice, cursor, error handling and
    ''' return contract.
    ''' </summary>
    Public Shared Function GetContentFromDB123JetRC18(ByVal strFileName As String, ByVal strSQLStatement As String) As Object

        Dim oADODBConnection123 As New ADODB.Connection
        Dim oStr123 As String
        Dim strFileNameN123 As String

        Dim strSQLStatement123 As String
        Dim oRS_GetContentFromDB123JetRC18_F As ADODB.Recordset


        If GREeCAATDemo = True Then
            strFileNameN123 = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;"
        Else
            strFileNameN123 = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=" & Chr(34) & "Excel 12.0;HDR=YES;" & Chr(34)
        End If

        strSQLStatement123 = strSQLStatement


        oRS_GetContentFromDB123JetRC18_F = New ADODB.Recordset

        Try

            oADODBConnection123.ConnectionString = strFileNameN123
            oADODBConnection123.Mode = ADODB.ConnectModeEnum.adModeRead
            oADODBConnection123.Open()
            ' As in the other copies, the recordset opens from the string, not from
            ' oADODBConnection123, so the two connections are independent.
            oRS_GetContentFromDB123JetRC18_F.Open(strSQLStatement123, strFileNameN123, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)

        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

        ' Closing here keeps the explicit connection from outliving the call, whether or not the
        ' query succeeded.
        If oADODBConnection123.State <> ADODB.ObjectStateEnum.adStateClosed Then oADODBConnection123.Close()
        Return oRS_GetContentFromDB123JetRC18_F

    End Function


End Class

' Stand-in for the SQL-DMO COM object (ProgId "SQLDMO.SQLSERVER"), of which WinCAAT's frmactivation calls only
' Connect(server, login, password). It opens a SqlClient connection to that server with SQL-server security.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices

Namespace SQLDMO

    <ComVisible(True), ProgId("SQLDMO.SQLSERVER")>
    Public Class SQLServer
        Private _connection As SqlConnection

        Public Sub Connect(Optional serverName As Object = Nothing, Optional login As Object = Nothing, Optional password As Object = Nothing)
            DisConnect()
            Dim b As New SqlConnectionStringBuilder With {
                .DataSource = If(Convert.ToString(serverName) = "", "(local)", Convert.ToString(serverName)),
                .UserID = Convert.ToString(login),
                .Password = Convert.ToString(password),
                .ConnectTimeout = 15}
            _connection = New SqlConnection(b.ConnectionString)
            _connection.Open()
        End Sub

        Public Sub DisConnect()
            If _connection IsNot Nothing Then _connection.Dispose()
            _connection = Nothing
        End Sub
    End Class

End Namespace

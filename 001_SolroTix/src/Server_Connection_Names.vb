' The server-mode (sCAAT) state and helpers of Server_Connection, under their bare names.
' The files use them bare as they use GlobalVariable1's members, but Server_Connection cannot be a
' project-level import: about 35 of its methods share a name with GlobalVariable1's (the server
' version of each analysis), and the bare calls mean GlobalVariable1's. Members of a module of the
' root namespace are found before the project-level imports, so only the names listed here are
' taken from Server_Connection; each one reads, writes or calls the Server_Connection member.
Imports System.Data.SqlClient

Public Module Server_Connection_Names
    Public Property Svr_Con_Server_Name As String
        Get
            Return Server_Connection.Svr_Con_Server_Name
        End Get
        Set(value As String)
            Server_Connection.Svr_Con_Server_Name = value
        End Set
    End Property

    Public Property Svr_Con_Initial_Catalog As String
        Get
            Return Server_Connection.Svr_Con_Initial_Catalog
        End Get
        Set(value As String)
            Server_Connection.Svr_Con_Initial_Catalog = value
        End Set
    End Property

    Public Property Authenticate_Mode As String
        Get
            Return Server_Connection.Authenticate_Mode
        End Get
        Set(value As String)
            Server_Connection.Authenticate_Mode = value
        End Set
    End Property

    Public Property Svr_Con_UName As String
        Get
            Return Server_Connection.Svr_Con_UName
        End Get
        Set(value As String)
            Server_Connection.Svr_Con_UName = value
        End Set
    End Property

    Public Property Svr_Con_Pwd As String
        Get
            Return Server_Connection.Svr_Con_Pwd
        End Get
        Set(value As String)
            Server_Connection.Svr_Con_Pwd = value
        End Set
    End Property

    Public Property Svr_ConnectionString As String
        Get
            Return Server_Connection.Svr_ConnectionString
        End Get
        Set(value As String)
            Server_Connection.Svr_ConnectionString = value
        End Set
    End Property

    Public Property Svr_gReTblNo As String
        Get
            Return Server_Connection.Svr_gReTblNo
        End Get
        Set(value As String)
            Server_Connection.Svr_gReTblNo = value
        End Set
    End Property

    Public Property gQrySQL As String
        Get
            Return Server_Connection.gQrySQL
        End Get
        Set(value As String)
            Server_Connection.gQrySQL = value
        End Set
    End Property

    Public Property Svr_Tablelist As ArrayList
        Get
            Return Server_Connection.Svr_Tablelist
        End Get
        Set(value As ArrayList)
            Server_Connection.Svr_Tablelist = value
        End Set
    End Property

    Public Property Svr_sCAAT_Active As Boolean
        Get
            Return Server_Connection.Svr_sCAAT_Active
        End Get
        Set(value As Boolean)
            Server_Connection.Svr_sCAAT_Active = value
        End Set
    End Property

    Public Property Svr_sCAAT_Work_In_Background As Boolean
        Get
            Return Server_Connection.Svr_sCAAT_Work_In_Background
        End Get
        Set(value As Boolean)
            Server_Connection.Svr_sCAAT_Work_In_Background = value
        End Set
    End Property

    Public Function Svr_FillDataset(ByVal cmd As String, ByVal cmdType As CommandType, Optional ByVal parameters As SqlParameter() = Nothing) As DataSet
        Return Server_Connection.Svr_FillDataset(cmd, cmdType, parameters)
    End Function

    Public Function ExecuteReader(ByVal cmd As String, ByVal cmdType As CommandType, Optional ByVal parameters As SqlParameter() = Nothing) As IDataReader
        Return Server_Connection.ExecuteReader(cmd, cmdType, parameters)
    End Function

    Public Sub AddToAuditLog_sCAAT(Optional ByVal Count As Integer = 0)
        Server_Connection.AddToAuditLog_sCAAT(Count)
    End Sub

    Public Sub eCAAT_PanelEnableDisable_For_sCAAT()
        Server_Connection.eCAAT_PanelEnableDisable_For_sCAAT()
    End Sub

    Public Sub Fetch_Tables_From_Connected_Database()
        Server_Connection.Fetch_Tables_From_Connected_Database()
    End Sub

    Public Sub Insert_Functionlog_To_Database_sCAAT_BackgroundWorker(ByVal TemplateType As String, ByVal TemplateHead As String, ByVal Workbookpath As String)
        Server_Connection.Insert_Functionlog_To_Database_sCAAT_BackgroundWorker(TemplateType, TemplateHead, Workbookpath)
    End Sub

    Public Function BFL_SecondDigit(ByVal fieldToBLaw As Object, ByVal RTot As Object) As String
        Return Server_Connection.BFL_SecondDigit(fieldToBLaw, RTot)
    End Function

    Public Function BFL_ThirdDigit(ByVal fieldToBLaw As Object, ByVal RTot As Object) As String
        Return Server_Connection.BFL_ThirdDigit(fieldToBLaw, RTot)
    End Function

    ' Drill-down of a result row while the server mode is on. Nothing of the server variant stands in the
    ' files; the rows are drilled as the local drill-down does.
    Public Function DrilDown_for_sCAAT() As String
        Return GlobalVariable1.DrilDown()
    End Function
End Module

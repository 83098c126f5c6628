' Runs analysis result forms without showing them so that their templates export, and records each
' run of an analysis function. Runs are recorded either as rows in shared in-memory DataTables or
' as rows in a local Access database opened through the ACE OLE DB provider. The insert methods
' take no data as arguments: they read shared fields of this class that the calling analysis has
' already filled, turn some Nothing strings into empty strings, and write the values by position.
' Most of them swallow every exception, so a logging failure does not interrupt the caller. When
' temp_Edit_Template is set, the DataTable writers replace the row at temp_row_Index. Two registry
' helpers keep a user location string under the current user's Software key.
Option Compare Text

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Imports System.Management

Imports System.Data.OleDb
Imports Newtonsoft.Json

Partial Public Class GlobalVariable1

#Region "Call Template for all Modules"

    ''' <summary>
    ''' The load handler is called directly with Nothing for sender and EventArgs, so it must not
    ''' dereference them. Btn_Export1 relies on the state the load builds, so the order load,
    ''' export, hide, dispose has to stay as it is. The form is never shown, and Dispose releases it
    ''' right after the export.
    ''' </summary>
    Public Shared Sub CallClusterAnalysis_Template_Function()

        Dim cls As New Frm_ClusterAnalysisResult
        With cls

            .Frm_ClusterAnalysisResult_Load(Nothing, Nothing)
            .Btn_Export1()
            .Hide()
            .Dispose()

        End With
    End Sub
    ''' <summary>
    ''' Runs the same load, export and dispose sequence for the cluster result form.
    ''' </summary>
    Public Shared Sub CallCluster_Template_Function()
        Dim Cls As New Frm_ClusterResult
        With Cls
            .Frm_ClusterResult_Load(Nothing, Nothing)
            .Btn_Export1()
            .Hide()
            .Dispose()
        End With
    End Sub
    Public Shared Sub CallPatternAnalysis_Template_Function()

        Dim cls As New Frm_Analysis_Pattern_Result
        With cls

            .Frm_Analysis_Pattern_Result_Load(Nothing, Nothing)
            .Btn_Export1()
            .Hide()
            .Dispose()

        End With
    End Sub
    ''' <summary>
    ''' Runs the same sequence for the pattern result form; the analysis variant above differs only
    ''' in the form class.
    ''' </summary>
    Public Shared Sub CallPattern_Template_Function()
        Dim Cls As New Frm_Pattern_Result
        With Cls
            .Frm_Pattern_Result_Load(Nothing, Nothing)
            .Btn_Export1()
            .Hide()
            .Dispose()
        End With
    End Sub


    ''' <summary>
    ''' From here to the end of the region, the forms export through Export instead of Btn_Export1,
    ''' and the rest of the sequence is the same.
    ''' </summary>
    Public Shared Sub CallNumericAnalysis_Template_Function()

        Dim cls As New Frm_NumericAnalysisResult
        With cls

            .Frm_NumericAnalysisResult_Load(Nothing, Nothing)
            .Export()
            .Hide()
            .Dispose()

        End With
    End Sub

    Public Shared Sub CallDateAnalysis_Template_Function()

        Dim cls As New Frm_DateAnalysisResult
        With cls

            .Frm_DateAnalysisResult_Load(Nothing, Nothing)
            .Export()
            .Hide()
            .Dispose()
        End With
    End Sub
    Public Shared Sub CallCharAnalysis_Template_Function()

        Dim cls As New Frm_CharacterAnalysisResult
        With cls

            .Frm_CharacterAnalysisResult_Load(Nothing, Nothing)
            .Export()
            .Hide()
            .Dispose()
        End With
    End Sub
    Public Shared Sub CallAgingAnalysis_Template_Function()


        Dim cls As New Frm_AgingAnalysisResult
        With cls

            .Frm_AgingAnalysisResult_Load(Nothing, Nothing)
            .Export()
            .Hide()
            .Dispose()
        End With
    End Sub

    Public Shared Sub CallDOWAnalysis_Template_Function()

        Dim cls As New Frm_DayofWeek_Analysis_Result
        With cls


            .Frm_DayofWeek_Analysis_Result_Load(Nothing, Nothing)
            .Export()
            .Hide()
            .Dispose()
        End With
    End Sub
    Public Shared Sub CallQuarterlyAnalysis_Template_Function()

        Dim cls As New Frm_Quarterly_Analysis_Result
        With cls

            .Frm_Quarterly_Analysis_Result_Load(Nothing, Nothing)
            .Export()
            .Hide()
            .Dispose()
        End With
    End Sub

#End Region


    ''' <summary>
    ''' Returns at once while gReReRunStatus is set, so replaying a stored task does not log it
    ''' again. Otherwise the progress bar is ended before the database writes start.
    ''' </summary>
    Public Shared Sub TCAAT_AddTo_Table(Optional ByVal Count As Integer = 0)
        If gReReRunStatus Then Exit Sub
        EndProgressBar()
        TCAAT_InsertToTable(Count)
    End Sub

    ''' <summary>
    ''' Writes two rows per call: a re-run entry in TCAAT_ReRunMst and an activity entry in
    ''' TCAAT_Act_Log. Each uses its own connection inside its own Try, so a failure in the first
    ''' insert still lets the second one run.
    ''' </summary>
    Public Shared Sub TCAAT_InsertToTable(Optional ByVal Count As Integer = 0)
        ' Other code that reads these shared condition strings afterwards gets an empty string
        ' instead of Nothing.
        If IsNothing(ALgReActualcond) Then ALgReActualcond = ""
        If IsNothing(ALgReCondtoDisp) Then ALgReCondtoDisp = ""

        Dim Inscmd As String = Nothing
        Try
            Dim con3 As New OleDbConnection
            con3.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;"
            con3.Open()
            Dim p1cmd As OleDbCommand = Nothing
            ' TaskDate comes from the database's now() rather than a bound value. The four ?
            ' placeholders are positional, so the AddWithValue calls below must stay in column
            ' order: GFName, ALgReFirstFld, ALgReSecFld, gReintFld.
            Inscmd = "Insert into [TCAAT_ReRunMst] ([TblNo],[CompanyName],[Qry_SOAP],[TaskDate],[ActualFuncName]) " & _
                "Values (?,?,?,now(),?)"
            Try
                p1cmd = New OleDbCommand(Inscmd, con3)
                ' If(x, "") binds an empty string when the shared field is Nothing, so every
                ' placeholder receives a value.
                p1cmd.Parameters.AddWithValue("?", If(GFName, ""))
                p1cmd.Parameters.AddWithValue("?", If(ALgReFirstFld, ""))
                p1cmd.Parameters.AddWithValue("?", If(ALgReSecFld, ""))
                p1cmd.Parameters.AddWithValue("?", If(gReintFld, ""))
                ' ExecuteScalar runs the insert, and its return value is ignored.
                p1cmd.ExecuteScalar()
                p1cmd.Cancel()
                con3.Close()
            Catch ex As Exception
                ' When the insert fails, the connection is still closed and the error goes no
                ' further.
                p1cmd.Cancel()
                con3.Close()
            End Try
        Catch ex As Exception
        End Try

        Inscmd = ""

        Try
            Dim con3 As New OleDbConnection
            con3.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;"
            con3.Open()
            Dim p1cmd As OleDbCommand = Nothing
            ' Same pattern as the re-run insert, but the last three placeholders carry the
            ' activity log's workbook name, sheet name and file path.
            Inscmd = "Insert into [TCAAT_Act_Log] ([TblNo],[CompanyName],[Qry_SOAP],[TaskDate],[WorkbookName],[WorkSheetName],[FilePath]) " & _
                "Values (?,?,?,now(),?,?,?)"
            Try
                p1cmd = New OleDbCommand(Inscmd, con3)
                p1cmd.Parameters.AddWithValue("?", If(GFName, ""))
                p1cmd.Parameters.AddWithValue("?", If(ALgReFirstFld, ""))
                p1cmd.Parameters.AddWithValue("?", If(ALgReSecFld, ""))
                p1cmd.Parameters.AddWithValue("?", If(ActivityLogWrkBkName, ""))
                p1cmd.Parameters.AddWithValue("?", If(ActivityLogWrkShtName, ""))
                p1cmd.Parameters.AddWithValue("?", If(ActivityLogFilePath, ""))
                p1cmd.ExecuteScalar()
                p1cmd.Cancel()
                con3.Close()
            Catch ex As Exception
                p1cmd.Cancel()
                con3.Close()
            End Try
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Unlike TCAAT_AddTo_Table, this method has no gReReRunStatus check, so it records during a
    ''' re-run as well.
    ''' </summary>
    Public Shared Sub TCT_WorkGroundWorker(Optional ByVal count As Integer = 0)
        EndProgressBar()
        TCT_WorkGroundWorker_InsertToTable(count)
    End Sub

    ''' <summary>
    ''' Adds one row to TCT_Insert_Template_Datatable in memory only, with no database write. The
    ''' values fill the table's columns by position, so their order in the Add call matters.
    ''' </summary>
    Public Shared Sub TCT_WorkGroundWorker_InsertToTable(Optional ByVal Count As Integer = 0)
        If IsNothing(ALgReActualcond) Then ALgReActualcond = ""
        If IsNothing(ALgReCondtoDisp) Then ALgReCondtoDisp = ""
        Try

            ' A table number of 0 falls back to the current file number.
            If gReTblNo = 0 Then gReTblNo = gCurrentFileNo

            Dim InscmdTemp As String = Nothing
            ' In VB, comparing a string with Nothing is also true for an empty string, so this
            ' only ever sets gReGroupBy to "" when it is Nothing or already empty.
            If gReGroupBy = Nothing Then
                gReGroupBy = ""
            End If

            If gReintFld = Nothing Then
                gReintFld = ""
            End If
            ' In edit mode, the old row is removed and the new one is appended at the end. The
            ' edited entry therefore moves to the last position. For example, editing row 1 of
            ' three leaves the old rows 0 and 2 followed by the new row.
            If temp_Edit_Template = True Then

                TCT_Insert_Template_Datatable.Rows.RemoveAt(temp_row_Index)

            End If

            TCT_Insert_Template_Datatable.Rows.Add(GFName,
                                                          ALgReFirstFld,
                                                          ALgReSecFld,
                                                          gReintFld,
                                                          ALgRePeriodType,
                                                          gReGroupBy,
                                                          ALgReIncrVal,
                                                          ALgReCondtoDisp,
                                                          Date.Now,
                                                          gReMaxVal,
                                                          gReMinVal)


        Catch ex As Exception

        End Try
    End Sub



    ''' <summary>
    ''' Only ends the progress bar, and Count is not read.
    ''' </summary>
    Public Shared Sub TCAAT_Multi_Thread_Table(Optional ByVal Count As Integer = 0)

        EndProgressBar()

    End Sub

    ''' <summary>
    ''' This method writes a template header, reads back its Temp_ID and then writes a detail
    ''' row that points to it. It has no outer Catch, so database errors reach the caller, unlike
    ''' the other insert methods here.
    ''' </summary>
    Public Shared Sub TCAAT_Multi_Thread_InsertToTable(ByVal TemplateType As String, ByVal Template_Heading As String, ByVal FileInfo As Boolean, ByVal Enterpriseinfo As Boolean, ByVal IndexSheet As Boolean,
ByVal ResultWorkBookPath As String, ByVal ResultWorkbookOpenStatus As Boolean)
        If IsNothing(ALgReActualcond) Then ALgReActualcond = ""
        If IsNothing(ALgReCondtoDisp) Then ALgReCondtoDisp = ""
        Dim Inscmd As String = Nothing


        '     Create Template name 
        ' insert into [TCT_Template_Creation] 
        'then store Temp_id 

        Try
            ' If GetCompanyNumber fails, TCAAT_CompanyNumber keeps its previous value. If that
            ' value is Nothing, it is stored as an empty string further down.
            GetCompanyNumber()
        Catch ex As Exception

        End Try

        Dim con1 As New OleDbConnection
        con1.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & "C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb" & ";Jet OLEDB:Database Password=;"
        Try
            con1.Open()
            ' d is today's date with no time part. It is written as an MM/dd/yyyy literal and
            ' reused in the select below to find the rows dated today.
            Dim d As Date = Date.Now.Date()
            Inscmd = Nothing
            ' Only name, type, heading and result path are bound parameters. The date, the three
            ' Boolean flags, Test_Type 1 and the open status are concatenated into the SQL text,
            ' so the four AddWithValue calls bind in the order GFName, TemplateType,
            ' Template_Heading, ResultWorkBookPath.
            Inscmd = "Insert Into" & " " & "[TCT_Template_Creation] ([Template_Name],[Template_Type],[Template_Heading],[Performed_Date],[File_Info],[Enterprise_Info],[Index_Sheet],[Test_Type],[Result_WorkBook_Path],[Result_WorkBook_Open_Status]) values " & "(" & "?,?,?," & "'" & d.ToString("MM/dd/yyyy") & "',"
            Inscmd = Inscmd & FileInfo & "," & Enterpriseinfo & "," & IndexSheet & ","
            Inscmd = Inscmd & 1 & "," & "?," & ResultWorkbookOpenStatus & ")"
            Using updatecmd As New OleDbCommand(Inscmd)
                Using updateda As New OleDbDataAdapter
                    updatecmd.Connection = con1
                    updatecmd.Parameters.AddWithValue("?", If(GFName, ""))
                    updatecmd.Parameters.AddWithValue("?", If(TemplateType, ""))
                    updatecmd.Parameters.AddWithValue("?", If(Template_Heading, ""))
                    updatecmd.Parameters.AddWithValue("?", If(ResultWorkBookPath, ""))
                    updatecmd.ExecuteNonQuery()
                End Using
            End Using

            Inscmd = Nothing
            Dim ReadFlg As OleDbDataReader
            ' Reads the largest Temp_ID among rows whose Performed_Date equals d and leaves it in
            ' the shared Temp_ID. The detail insert then links to that header row.
            Inscmd = "Select max(Temp_ID) from [TCT_Template_Creation] where  [Performed_Date] = cdate('" & d.ToString("MM/dd/yyyy") & "') " & "  "
            Dim updaCmdc As New OleDbCommand(Inscmd)
            Try
                updaCmdc.Connection = con1
                ReadFlg = updaCmdc.ExecuteReader
                While ReadFlg.Read()
                    Temp_ID = ReadFlg(0)
                End While
                ReadFlg.Close()
            Finally
                If (updaCmdc IsNot Nothing) Then

                    DirectCast(updaCmdc, IDisposable).Dispose()

                End If
            End Try

            Inscmd = Nothing

            ' Temp_ID is placed into the SQL text as a literal. The ten ? placeholders bind in the
            ' listed column order, ending with TCAAT_CompanyNumber, and Task_Date comes from
            ' now().
            Inscmd = "Insert into [TCAAT_MultiThread] ([Function_Name],[CompanyName],[Query_SOAP_Req],[Cond],[CheckOptions],[MonthWise],[IncrVal],[VchType],[Task_Date],[StartDate],[EndDate],[TCT_Temp_ID],[CompanyNumber]) Values (?,?,?,?,?,?,?,?,Now(),?,?," & Temp_ID & ",?)"
            Using updatecmd As New OleDbCommand(Inscmd)
                Using updateda As New OleDbDataAdapter
                    updatecmd.Connection = con1
                    updatecmd.Parameters.AddWithValue("?", If(GFName, ""))
                    updatecmd.Parameters.AddWithValue("?", If(ALgReFirstFld, ""))
                    updatecmd.Parameters.AddWithValue("?", If(ALgReSecFld, ""))
                    updatecmd.Parameters.AddWithValue("?", If(gReintFld, ""))
                    updatecmd.Parameters.AddWithValue("?", If(ALgRePeriodType, ""))
                    updatecmd.Parameters.AddWithValue("?", If(gReGroupBy, ""))
                    updatecmd.Parameters.AddWithValue("?", If(ALgReIncrVal, ""))
                    updatecmd.Parameters.AddWithValue("?", If(ALgReCondtoDisp, ""))
                    updatecmd.Parameters.AddWithValue("?", If(gReMaxVal, ""))
                    updatecmd.Parameters.AddWithValue("?", If(gReMinVal, ""))
                    updatecmd.Parameters.AddWithValue("?", If(TCAAT_CompanyNumber, ""))
                    updatecmd.ExecuteNonQuery()
                End Using
            End Using

        Finally
            ' Closes the connection on every path, while any exception still reaches the caller.
            con1.Close()
        End Try
    End Sub

#Region "Product CAAT"
    ''' <summary>
    ''' Skipped during a re-run. Otherwise it chooses the server-backed writer when Svr_sCAAT_Active
    ''' is True and the file-backed writer when it is False.
    ''' </summary>
    Public Shared Sub AddTo_TemplateLog(Optional ByVal Count As Integer = 0)
        If gReReRunStatus Then Exit Sub
        EndProgressBar()

        If Server_Connection.Svr_sCAAT_Active = True Then
            InsertTo_TemplateLog_sCAAT(Count)

        ElseIf Server_Connection.Svr_sCAAT_Active = False Then
            InsertTo_TemplateLog(Count)
        End If

    End Sub

    ''' <summary>
    ''' Builds the same row layout as InsertTo_TemplateLog. The source, table and catalogue values
    ''' come from Server_Connection instead of the file path s and the sheet name tabname, and the
    ''' date is stored without a time.
    ''' </summary>
    Public Shared Sub InsertTo_TemplateLog_sCAAT(Optional ByVal Count As Integer = 0)
        If IsNothing(ALgReActualcond) Then ALgReActualcond = ""
        If IsNothing(ALgReCondtoDisp) Then ALgReCondtoDisp = ""



        Try


            Dim InscmdTemp As String = Nothing
            If gReGroupBy = Nothing Then
                gReGroupBy = ""
            End If

            If gReintFld = Nothing Then
                gReintFld = ""
            End If

            ' Joins gRESelFld_ToDis into a comma list. For example, A, B, C becomes "A,B,C,", and
            ' TrimEnd removes the final comma. With an empty list the loop never runs, TrimEnd on
            ' Nothing throws, and the catch leaves gDisplayFieldTemp as Nothing.
            Dim gDisplayFieldTemp As String = Nothing
            Try
                For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                    gDisplayFieldTemp = gDisplayFieldTemp & gRESelFld_ToDis(i).ToString & ","
                Next
                gDisplayFieldTemp = gDisplayFieldTemp.TrimEnd(CChar(","))
            Catch ex As Exception

            End Try

            ' Editing replaces the row at temp_row_Index by removing it and appending the new row
            ' at the end.
            If temp_Edit_Template = True Then
                temp_Insert_Template_Datatable.Rows.RemoveAt(temp_row_Index)
            End If

            ' The values map to columns by position. Both condition strings pass through
            ' FormatSQLQuote, and the two "" entries fill fixed empty columns.
            temp_Insert_Template_Datatable.Rows.Add("",
                                                    Server_Connection.Svr_Con_Initial_Catalog,
                                                    Server_Connection.Svr_gReTblNo,
                                                    temp_GFunName, Count, Date.Now.Date(), Server_Connection.Svr_gReTblNo,
                                                    Server_Connection.Svr_Con_Initial_Catalog, "", GFName, gReGroupBy,
                                                    ALgReFirstFld,
                                                           ALgReSecFld,
                                                           ALgReMinVal,
                                                           ALgReMaxVal,
                                                            ALgReIncrVal,
                                                            ALgRePeriodType,
                                                            FormatSQLQuote(ALgReCondtoDisp),
                                                            FormatSQLQuote(ALgReActualcond),
                                                            ALgReRngFrom,
                                                            ALgReRngTo,
                                                            Server_Connection.Svr_gReTblNo,
                                                            ALgReActualFuncName, gReGroupBy, gReintFld, gCFTopLastOptions, gDisplayFieldTemp, ALgLowerBound, AlgUpperBound,
                                                             "",
                                                             "",
                                                          T_ID,
                                                          AID, Test_ID)

        Catch ex As Exception

        End Try
    End Sub
    ' To insert into Template  Datatable
    Public Shared Sub InsertTo_TemplateLog(Optional ByVal Count As Integer = 0)
        ' Records a file-based run. The source path s, the sheet name tabname and the file name
        ' taken from s go into the row together with the shared analysis settings.
        If IsNothing(ALgReActualcond) Then ALgReActualcond = ""
        If IsNothing(ALgReCondtoDisp) Then ALgReCondtoDisp = ""

        Try

            If gReTblNo = 0 Then gReTblNo = gCurrentFileNo
            ' Splits the source path on backslashes so that the last element is the file name; for
            ' example, "C:\Data\sales.xlsx" gives "sales.xlsx". If s is Nothing, the exception is
            ' caught and no row is added.
            Dim path() As String = s.Split("\")

            Dim InscmdTemp As String = Nothing
            If gReGroupBy = Nothing Then
                gReGroupBy = ""
            End If

            If gReintFld = Nothing Then
                gReintFld = ""
            End If

            Dim gDisplayFieldTemp As String = Nothing
            Try
                For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                    gDisplayFieldTemp = gDisplayFieldTemp & gRESelFld_ToDis(i).ToString & ","
                Next
                gDisplayFieldTemp = gDisplayFieldTemp.TrimEnd(CChar(","))
            Catch ex As Exception

            End Try

            If temp_Edit_Template = True Then
                temp_Insert_Template_Datatable.Rows.RemoveAt(temp_row_Index)
            End If

            ' TrimEnd strips trailing "$" characters from the sheet name, so "Sheet1$" is stored
            ' as "Sheet1" in three columns. Date.Now keeps the time of day, unlike the server
            ' variant.
            temp_Insert_Template_Datatable.Rows.Add("",
                                                    s,
                                                    tabname.TrimEnd(CChar("$")),
                                                    temp_GFunName, Count, Date.Now, tabname.TrimEnd(CChar("$")),
                                                    path(path.Length - 1), "", GFName, gReGroupBy,
                                                    ALgReFirstFld,
                                                           ALgReSecFld,
                                                           ALgReMinVal,
                                                           ALgReMaxVal,
                                                            ALgReIncrVal,
                                                            ALgRePeriodType,
                                                            FormatSQLQuote(ALgReCondtoDisp),
                                                            FormatSQLQuote(ALgReActualcond),
                                                            ALgReRngFrom,
                                                            ALgReRngTo,
                                                            tabname.TrimEnd(CChar("$")),
                                                            ALgReActualFuncName, gReGroupBy, gReintFld, gCFTopLastOptions, gDisplayFieldTemp, ALgLowerBound, AlgUpperBound,
                                                             "",
                                                             "",
                                                          T_ID,
                                                          AID, Test_ID)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens a fixed subkey under HKEY_CURRENT_USER\Software read-only and returns its ULOC value.
    ''' Nothing is returned when the key is missing (the null key throws and the catch returns
    ''' Nothing), when the value is missing, or when it is empty, because a string compared with
    ''' Nothing is true for "".
    ''' </summary>
    Public Shared Function Load_UserLocation_For_Template() As String
        Load_UserLocation_For_Template = Nothing
        Try

            Dim BaseKey As String = "MicrosoftWave3XL\\" & "JavaVM"
            Dim rSubKey As Microsoft.Win32.RegistryKey
            rSubKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & BaseKey, False)
            Dim Val As String = Nothing
            Val = rSubKey.GetValue("ULOC")
            rSubKey.Close()

            If Val = Nothing Then


                Return Nothing

            Else

                Return Val

            End If


        Catch ex As Exception

            Return Nothing

        End Try


    End Function
    ''' <summary>
    ''' Writes ULOC into the same subkey that Load_UserLocation_For_Template reads. OpenSubKey does
    ''' not create the key, so if the key is absent the returned Nothing makes SetValue throw, the
    ''' catch swallows it, and nothing is stored.
    ''' </summary>
    Public Shared Sub Set_RegistryKey_For_UserLocation(Location As String)
        Try

            Dim BaseKeyname As String = "MicrosoftWave3XL\\" & "JavaVM"
            Dim rSubKeyname As Microsoft.Win32.RegistryKey = Nothing
            rSubKeyname = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\" & BaseKeyname, True)
            rSubKeyname.SetValue("ULOC", Location)
            rSubKeyname.Close()


        Catch ex As Exception

        End Try
    End Sub
#End Region

End Class

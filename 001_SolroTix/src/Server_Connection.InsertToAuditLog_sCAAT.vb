Option Compare Text
Imports System.Data.SqlClient

Partial Public Class Server_Connection

    Public Shared Function LinkAnalysis_Three() As String
        Dim ThreeQuery As String = Nothing
        Dim gReIncrVal1 As String = Replace(gReIncrVal, ",sf." & gReSecFld & " as s_" & gReSecFld & ",tf." & gReSecFld & " as t_" & gReSecFld, Nothing)
        Select Case gReintFld
            Case "Fully Matched"
                ThreeQuery = "Select " & gReMinVal & ", " & gReMaxVal & ", " & SecFldToDisplay & " from [" & tabname & "] pf, " & setabname & " where " & AItem & ""
            Case "Not Matched"
                ThreeQuery = "Select " & gReMinVal & " from [" & tabname & "] pf where " & AItem1 & " AND " & AItem2 & " UNION ALL " & _
                                     "Select " & gReMaxVal & " from [" & SecTable & "] sf where " & AItem3 & " AND " & AItem4 & " UNION ALL " & _
                                     "Select " & SecFldToDisplay & " from [" & ThdTable & "] tf where " & AItem5 & " AND " & AItem6 & ""
            Case "Partially Matched"
                ThreeQuery = "Select " & gReMinVal & ", " & gReMaxVal & ", " & SecFldToDisplay & " FROM [" & tabname & "] pf, " & setabname & " where " & LA_ThreeFiles & " OR " & LA_ThreeFiles1 & ""
            Case "Consolidated"
                ThreeQuery = "Select " & gReMinVal & " from [" & tabname & "] pf, " & setabname & " where " & AItem & " UNION ALL " & _
                                     "Select " & gReMinVal & " from [" & tabname & "] pf where " & AItem1 & " AND " & AItem2 & " UNION ALL " & _
                                     "Select " & gReMaxVal & " from [" & SecTable & "] sf where " & AItem3 & " AND " & AItem4 & " UNION ALL " & _
                                     "Select " & SecFldToDisplay & " from [" & ThdTable & "] tf where " & AItem5 & " AND " & AItem6 & " UNION ALL " & _
                                     "Select " & gReMinVal & " FROM [" & tabname & "] pf, " & setabname & " where " & LA_ThreeFiles & " OR " & LA_ThreeFiles1 & ""
        End Select
        GFName = "Link Analysis Three"
        Return ThreeQuery
    End Function
    Public Shared Function LinkAnalysis_MoreThree() As String
        Try
            ThdTable = ThdTable.Replace("$", "")
        Catch ex As Exception
        End Try
        Dim MoreThreeQuery As String = Nothing
        Dim ReIncrVal_MoreThree As String = Replace(gReIncrVal, ",sf." & gReSecFld & " as s_" & gReSecFld, Nothing)
        Select Case gReintFld
            Case "Fully Matched"
                MoreThreeQuery = "Select " & gReMinVal & " from [" & tabname & "] pf, " & ThdTable & " where " & AItem & ""

            Case "Not Matched"
                MoreThreeQuery = "Select " & gReMinVal & " from [" & tabname & "] pf where " & AItem1 & " UNION ALL " & _
                               LA_GrThreeFilesNotIn & ""

            Case "Partially Matched"
                MoreThreeQuery = "Select " & gReMinVal & " FROM [" & tabname & "] pf, " & ThdTable & " where " & LA_GrThreeFiles & " OR " & LA_GrThreeFiles1 & ""
            Case "Consolidated"
                MoreThreeQuery = "Select " & gReMinVal & " from [" & tabname & "] pf, " & ThdTable & " where " & AItem & " UNION ALL " & _
                        "Select " & gReMinVal & " from [" & tabname & "] pf where " & AItem1 & " UNION ALL " & _
                                            LA_GrThreeFilesNotIn & " UNION ALL " & _
                                            "Select " & gReMinVal & " from [" & tabname & "] pf, " & ThdTable & " where " & LA_GrThreeFiles & " OR " & LA_GrThreeFiles1 & ""
        End Select
        GFName = "Link Analysis More Three"
        Return MoreThreeQuery
    End Function

    Public Shared Sub AddToAuditLog_sCAAT(Optional ByVal Count As Integer = 0)
        If gReReRunStatus = True Then Exit Sub
        EndProgressBar()
        InsertToAuditLog_sCAAT(Count)
    End Sub

    Public Shared Sub InsertToAuditLog_sCAAT(Optional ByVal Count As Integer = 0)
        If IsNothing(ALgReActualcond) Then
            ALgReActualcond = ""
        End If
        If IsNothing(ALgReCondtoDisp) Then
            ALgReCondtoDisp = ""
        End If
        Try
            If gReTblNo = 0 Then gReTblNo = gCurrentFileNo
            Dim InsertQuery As String
            Dim ServerPath As String = Svr_Con_Initial_Catalog & "." & Svr_Con_UName & "."
            Dim ReviewNo As String = Svr_Con_Server_Name
            Dim IncrVal As String = Nothing
            If gReGroupBy = vbNullString Then gReGroupBy = ""
            If gReintFld = vbNullString Then gReintFld = ""
            Dim FPCon As New SqlConnection
            FPCon.ConnectionString = Svr_ConnectionString
            FPCon.Open()
            Dim FPcommand As SqlCommand = Nothing
            InsertQuery = "Alter table [ReRunMST] add [gRESelFld_ToDis] Varchar(max)"
            Try
                FPcommand = New SqlCommand(InsertQuery, FPCon)
                FPcommand.ExecuteNonQuery()
                FPcommand.Cancel()
            Catch ex As Exception
            End Try
            InsertQuery = "Alter table [ReRunMst] add [gLowerBound] Varchar(max)"
            Try
                FPcommand = New SqlCommand(InsertQuery, FPCon)
                FPcommand.ExecuteNonQuery()
                FPcommand.Cancel()
            Catch ex As Exception
            End Try
            InsertQuery = "Alter table [ReRunMst] add [gUpperBound] Varchar(max)"
            Try
                FPcommand = New SqlCommand(InsertQuery, FPCon)
                FPcommand.ExecuteNonQuery()
                FPcommand.Cancel()
            Catch ex As Exception
            End Try
            Dim TypeOfFunction As String = Nothing
            Try
                For cnt = 0 To gRESelFld_ToDis.Count - 1
                    TypeOfFunction = TypeOfFunction & gRESelFld_ToDis(cnt).ToString & ","
                Next
                TypeOfFunction = TypeOfFunction.TrimEnd(",")
            Catch ex As Exception
            End Try
            InsertQuery = "INSERT INTO [ReRunMst] " & _
                    "([FilePath]," & _
                    "[TblNo] " & _
                    " ,[ReviewNo] " & _
                    " ,[TaskNo]," & _
                    "[chkFunc]," & _
                    "[typofFunc]," & _
                    "[FirstFld]," & _
                    "[SecFld]," & _
                    "[MinVal]," & _
                    "[MaxVal]," & _
                    "[IncrVal]," & _
                    "[PeriodType]," & _
                    "[CondtoDisp]," & _
                    "[Actualcond]," & _
                    "[RngFrom]," & _
                    "[RngTo]," & _
                    "[ResultType]," & _
                    "[TblName]," & _
                    "[ActualTblName]," & _
                    "[ActualFuncName]," & _
                    "[TaskDate]," & _
                    "[GroupBy]," & _
                    "[intFld]," & _
                    "[gTopSummaryChk]," & _
                    "[gRESelFld_ToDis]," & _
                    "[gLowerBound]," & _
                    "[gUpperBound]" & _
                    ") " & _
                    "VALUES  " & _
                    "  (@p0," & _
                    "@p1," & _
                    "@p2," & _
                    "''," & _
                    "@p3," & _
                    "@p4," & _
                    "@p5," & _
                    "@p6," & _
                    "@p7," & _
                    "@p8," & _
                    "@p9," & _
                    "@p10," & _
                    "@p11," & _
                    "@p12," & _
                    "@p13," & _
                    "@p14," & _
                    "@p15," & _
                    "@p16," & _
                    "@p17," & _
                    "@p18," & _
                    "GETDATE()," & _
                    "@p19," & _
                    "@p20," & _
                    "@p21," & _
                    "@p22," & _
                    "@p23," & _
                    "@p24" & _
                        ")"
            Dim InsertValues() As String = {ServerPath, Svr_gReTblNo, ReviewNo, GFName, gReGroupBy, _
                    ALgReFirstFld, ALgReSecFld, ALgReMinVal, ALgReMaxVal, ALgReIncrVal, ALgRePeriodType, _
                    ALgReCondtoDisp, ALgReActualcond, ALgReRngFrom, ALgReRngTo, CStr(Count), _
                    Svr_gReTblNo, Svr_gReTblNo, ALgReActualFuncName, gReGroupBy, gReintFld, _
                    gCFTopLastOptions, TypeOfFunction, ALgLowerBound, AlgUpperBound}
            Try
                FPcommand = New SqlCommand(InsertQuery, FPCon)
                For i = 0 To InsertValues.Length - 1
                    FPcommand.Parameters.AddWithValue("@p" & i, If(InsertValues(i), ""))
                Next
                FPcommand.ExecuteScalar()
                FPcommand.Cancel()
                FPCon.Close()
            Catch ex As Exception
                FPcommand.Cancel()
                FPCon.Close()
            End Try
        Catch ex As Exception
        End Try
    End Sub


    Private Shared Function FormatSQLQuote(ByVal p1 As String) As String
        Dim tmp As String = Nothing
        If p1.Contains("'") Then
            tmp = Replace(p1, "'", "''")
        Else
            tmp = p1
        End If
        Return tmp
    End Function


End Class

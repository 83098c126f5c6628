Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Environment
Partial Public Class GlobalVariable1

    Public Shared Function DateGaps() As String
        Dim rerr As String = Nothing
        GFName = "DateGaps"
        Dim filist As New ArrayList
        Dim rDt As New DataTable
        If gReGroupBy <> Nothing Then
            Dim oleco As OleDbConnection
            If gREeCAATDemo = True Then
                oleco = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                oleco = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            oleco.Open()
            Dim dbrr As OleDbDataReader = Nothing
            Dim sqlCo As OleDbCommand
            Try
                Dim sqlst As String = "Select Distinct " & gReGroupBy & "  FROM [" & tabname & "] " & gReActualcond & " "
                sqlCo = New OleDbCommand(sqlst, oleco)
                dbrr = sqlCo.ExecuteReader()
                Do While dbrr.Read
                    If dbrr(0) Is System.DBNull.Value Then
                        filist.Add(Nothing)
                    Else
                        filist.Add(dbrr(0))
                    End If
                Loop
                dbrr.Close()
                sqlCo.Cancel()
                oleco.Close()
            Catch ex As Exception
                If dbrr IsNot Nothing Then dbrr.Close()
                oleco.Close()
                Throw
            End Try
            For idx As Integer = 0 To filist.Count - 1
                DropIfExists("PkGap_1")
                DropIfExists("Pk_LT")
                DropIfExists("Pk_UT")
                Dim cn As OleDbConnection
                If gREeCAATDemo = True Then
                    cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If
                cn.Open()
                Dim cmd As OleDbCommand
                Dim dbr As OleDbDataReader
                Dim Strdate As Date
                Dim LastDate As Date
                Dim sfi As String
                Dim sF As String = Nothing
                Dim lF As String = Nothing
                Dim grpVal As Object = Nothing
                If filist(idx) Is Nothing Then
                    If gCFNum.Contains(gReGroupBy) Or gCFMoney.Contains(gReGroupBy) Then
                        sfi = " SELECT  min(" & gReFirstFld & "), max(" & gReFirstFld & ") FROM [" & tabname & "] Where " & gReGroupBy & " is null  " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " "
                    Else
                        sfi = " SELECT  min(" & gReFirstFld & "), max(" & gReFirstFld & ") FROM [" & tabname & "] Where " & gReGroupBy & " is null  " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " "
                    End If

                Else
                    If gCFNum.Contains(gReGroupBy) Or gCFMoney.Contains(gReGroupBy) Then
                        sfi = " SELECT  min(" & gReFirstFld & "), max(" & gReFirstFld & ") FROM [" & tabname & "] Where " & gReGroupBy & " = ?  " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " "
                        grpVal = filist(idx)
                    Else
                        sfi = " SELECT  min(" & gReFirstFld & "), max(" & gReFirstFld & ") FROM [" & tabname & "] Where " & gReGroupBy & " = ?  " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " "
                        grpVal = CStr(filist(idx))
                    End If

                End If
                cmd = New OleDbCommand(sfi, cn)
                If grpVal IsNot Nothing Then
                    cmd.Parameters.AddWithValue("@grp", grpVal)
                End If
                Try
                    dbr = cmd.ExecuteReader()
                Catch ex As Exception
                    cn.Close()
                    Throw
                End Try
                While dbr.Read
                    If (dbr(0) Is System.DBNull.Value And dbr(0) Is System.DBNull.Value) Then
                        sF = System.DBNull.Value.ToString
                        lF = System.DBNull.Value.ToString
                    Else
                        sF = dbr(0)
                        lF = dbr(1)
                        Strdate = CDate(dbr(0))
                        LastDate = CDate(dbr(1))
                    End If
                End While
                dbr.Close()
                cmd.Cancel()
                Try
                    Dim cmd1 As New OleDbCommand
                    If filist(idx) Is Nothing Then
                        sfi = "select distinct datevalue(" & gReFirstFld & ") as SEQ, datevalue(" & gReFirstFld & ")+1 as SEQP into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[PkGap_1] from [" & tabname & "] Where " & gReGroupBy & "  is null and " & gReFirstFld & " is not null  and datevalue(" & gReFirstFld & ") between cdate(?) and cdate(?) " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " "
                    Else
                        sfi = "select distinct datevalue(" & gReFirstFld & ") as SEQ, datevalue(" & gReFirstFld & ")+1 as SEQP into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[PkGap_1] from [" & tabname & "] Where " & gReGroupBy & " = ? and " & gReFirstFld & " is not null  and datevalue(" & gReFirstFld & ") between cdate(?) and cdate(?) " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " "
                    End If

                    cmd1 = New OleDbCommand(sfi, cn)
                    If grpVal IsNot Nothing Then
                        cmd1.Parameters.AddWithValue("@grp", CStr(grpVal))
                    End If
                    cmd1.Parameters.AddWithValue("@from", sF)
                    cmd1.Parameters.AddWithValue("@to", lF)
                    cmd1.ExecuteNonQuery()
                    cmd1.Cancel()
                    cn.Close()
                Catch ex As Exception
                    cn.Close()
                End Try

                Dim fillErr As Exception = Nothing
                Try
                    Using cn2 As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        cn2.Open()
                        Dim cmd1 As New OleDbCommand
                        sfi = Nothing
                        sfi = "Alter table pkgap_1 add column autocolumn autoincrement"
                        cmd1 = New OleDbCommand(sfi, cn2)
                        cmd1.ExecuteNonQuery()
                        cmd1.Cancel()

                        Dim rtype As Integer
                        rtype = CInt(gRePeriodType)
                        sfi = Nothing
                        sfi = " SELECT PkGap_2.seq+cint(1) AS Gap_From, PkGap_2.autocolumn AS LRecno into PK_LT FROM PkGap_1 AS PkGap_2 LEFT JOIN [Select  PkGap_1.seq from  PkGap_1 INNER JOIN   PkGap_1 as PkGap ON  PkGap_1.seqp= PkGap.seq  ]. AS IPkGap ON PkGap_2.seq = IPkGap.seq WHERE (((IPkGap.seq) Is Null) AND (([PkGap_2].[seq]+cint(1)) Between cdate(?) And cdate(?)))"
                        cmd1 = New OleDbCommand(sfi, cn2)
                        cmd1.Parameters.AddWithValue("@from", sF)
                        cmd1.Parameters.AddWithValue("@to", lF)
                        cmd1.ExecuteNonQuery()
                        cmd1.Cancel()

                        sfi = Nothing
                        sfi = "SELECT PkGap_2.seq-cint(1) AS ToVal, PkGap_2.autocolumn AS URecno into PK_UT FROM PkGap_1 AS PkGap_2 LEFT JOIN [Select  PkGap.seq from  PkGap_1 as PkGap INNER JOIN   PkGap_1 ON  PkGap.seq= PkGap_1.seqp  ]. AS IPkGap ON PkGap_2.SEQ = IPkGap.seq WHERE (((IPkGap.seq) Is Null) AND (([PkGap_2].[seq]-cint(1)) Between cdate(?) And cdate(?)))"
                        cmd1 = New OleDbCommand(sfi, cn2)
                        cmd1.Parameters.AddWithValue("@from", sF)
                        cmd1.Parameters.AddWithValue("@to", lF)
                        cmd1.ExecuteNonQuery()
                        cmd1.Cancel()

                        sfi = Nothing
                        sfi = "Alter table Pk_LT Alter column LRecNo Numeric"
                        cmd1 = New OleDbCommand(sfi, cn2)
                        cmd1.ExecuteNonQuery()
                        cmd1.Cancel()

                        sfi = Nothing
                        sfi = "Alter table Pk_UT Alter column URecNo Numeric"
                        cmd1 = New OleDbCommand(sfi, cn2)
                        cmd1.ExecuteNonQuery()
                        cmd1.Cancel()

                        sfi = Nothing
                        sfi = "Alter table Pk_LT add column autocolumn autoincrement"
                        cmd1 = New OleDbCommand(sfi, cn2)
                        cmd1.ExecuteNonQuery()
                        cmd1.Cancel()

                        sfi = Nothing
                        sfi = "Alter table Pk_UT add column autocolumn autoincrement"
                        cmd1 = New OleDbCommand(sfi, cn2)
                        cmd1.ExecuteNonQuery()
                        cmd1.Cancel()

                        rerr = "SELECT Pk_LT.[Gap_From], Pk_UT.[ToVal] as [Gap_To],(DateDiff (""d"", Pk_LT.[Gap_From], Pk_UT.[ToVal])+1)/" & rtype & " as [Range] from Pk_LT, PK_UT where PK_LT.[autocolumn] = PK_UT.[autocolumn]"

                        Dim command As OleDbCommand
                        Dim adapter As OleDbDataAdapter
                        Dim Dtt As New DataTable
                        command = New OleDbCommand(rerr, cn2)
                        adapter = New OleDbDataAdapter(command)
                        Try
                            adapter.Fill(Dtt)
                        Catch ex As Exception
                            fillErr = ex
                        End Try
                        Try
                            Dtt.Columns.Add(gReGroupBy.Replace("[", "").Replace("]", ""), GetType(System.String))
                            Dim xss As Integer
                            For xss = 0 To Dtt.Rows.Count - 1
                                Dtt.Rows(xss)(Dtt.Columns.Count - 1) = filist(idx)
                            Next
                        Catch ex As Exception

                        End Try
                        Try

                            If Dtt IsNot Nothing Then
                                If rDt Is Nothing Then

                                    rDt = Dtt
                                Else
                                    rDt.Merge(Dtt)

                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        cn2.Close()
                    End Using
                Catch ex As Exception

                End Try
                If fillErr IsNot Nothing Then Throw fillErr
            Next
            Try

                rDt.Columns(3).SetOrdinal(0)
            Catch ex As Exception

            End Try
        Else

            DropIfExists("PkGap_1")
            DropIfExists("Pk_LT")
            DropIfExists("Pk_UT")
            Dim cn As OleDbConnection
            If gREeCAATDemo = True Then
                cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            cn.Open()
            Dim cmd As OleDbCommand
            Dim dbr As OleDbDataReader
            Dim Strdate As Date
            Dim LastDate As Date
            Dim sfi As String
            Dim sF As String = Nothing
            Dim lF As String = Nothing
            sfi = " SELECT  min(" & gReFirstFld & "), max(" & gReFirstFld & ") FROM [" & tabname & "] " & gReActualcond & " "
            cmd = New OleDbCommand(sfi, cn)
            dbr = cmd.ExecuteReader()
            While dbr.Read
                If (dbr(0) Is System.DBNull.Value And dbr(0) Is System.DBNull.Value) Then
                    sF = System.DBNull.Value.ToString
                    lF = System.DBNull.Value.ToString
                Else
                    sF = dbr(0)
                    lF = dbr(1)
                    Strdate = CDate(dbr(0))
                    LastDate = CDate(dbr(1))
                End If
            End While
            dbr.Close()
            cmd.Cancel()
            Try
                Dim cmd1 As New OleDbCommand
                sfi = "select distinct datevalue(" & gReFirstFld & ") as SEQ, datevalue(" & gReFirstFld & ")+1 as SEQP into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[PkGap_1] from [" & tabname & "] Where " & gReFirstFld & " is not null  and datevalue(" & gReFirstFld & ") between cdate(?) and cdate(?) " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1, CompareMethod.Text)) & " "
                cmd1 = New OleDbCommand(sfi, cn)
                cmd1.Parameters.AddWithValue("@from", sF)
                cmd1.Parameters.AddWithValue("@to", lF)
                cmd1.ExecuteNonQuery()
                cmd1.Cancel()
                cn.Close()
            Catch ex As Exception
                cn.Close()
            End Try

            Try
                Using cn2 As New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    cn2.Open()
                    Dim cmd1 As New OleDbCommand
                    sfi = Nothing
                    sfi = "Alter table pkgap_1 add column autocolumn autoincrement"
                    cmd1 = New OleDbCommand(sfi, cn2)
                    cmd1.ExecuteNonQuery()
                    cmd1.Cancel()

                    Dim rtype As Integer
                    rtype = CInt(gRePeriodType)
                    sfi = Nothing
                    sfi = " SELECT PkGap_2.seq+cint(1) AS Gap_From, PkGap_2.autocolumn AS LRecno into PK_LT FROM PkGap_1 AS PkGap_2 LEFT JOIN [Select  PkGap_1.seq from  PkGap_1 INNER JOIN   PkGap_1 as PkGap ON  PkGap_1.seqp= PkGap.seq  ]. AS IPkGap ON PkGap_2.seq = IPkGap.seq WHERE (((IPkGap.seq) Is Null) AND (([PkGap_2].[seq]+cint(1)) Between cdate(?) And cdate(?)))"
                    cmd1 = New OleDbCommand(sfi, cn2)
                    cmd1.Parameters.AddWithValue("@from", sF)
                    cmd1.Parameters.AddWithValue("@to", lF)
                    cmd1.ExecuteNonQuery()
                    cmd1.Cancel()

                    sfi = Nothing
                    sfi = "SELECT PkGap_2.seq-cint(1) AS ToVal, PkGap_2.autocolumn AS URecno into PK_UT FROM PkGap_1 AS PkGap_2 LEFT JOIN [Select  PkGap.seq from  PkGap_1 as PkGap INNER JOIN   PkGap_1 ON  PkGap.seq= PkGap_1.seqp  ]. AS IPkGap ON PkGap_2.SEQ = IPkGap.seq WHERE (((IPkGap.seq) Is Null) AND (([PkGap_2].[seq]-cint(1)) Between cdate(?) And cdate(?)))"
                    cmd1 = New OleDbCommand(sfi, cn2)
                    cmd1.Parameters.AddWithValue("@from", sF)
                    cmd1.Parameters.AddWithValue("@to", lF)
                    cmd1.ExecuteNonQuery()
                    cmd1.Cancel()

                    sfi = Nothing
                    sfi = "Alter table Pk_LT Alter column LRecNo Numeric"
                    cmd1 = New OleDbCommand(sfi, cn2)
                    cmd1.ExecuteNonQuery()
                    cmd1.Cancel()

                    sfi = Nothing
                    sfi = "Alter table Pk_UT Alter column URecNo Numeric"
                    cmd1 = New OleDbCommand(sfi, cn2)
                    cmd1.ExecuteNonQuery()
                    cmd1.Cancel()

                    sfi = Nothing
                    sfi = "Alter table Pk_LT add column autocolumn autoincrement"
                    cmd1 = New OleDbCommand(sfi, cn2)
                    cmd1.ExecuteNonQuery()
                    cmd1.Cancel()

                    sfi = Nothing
                    sfi = "Alter table Pk_UT add column autocolumn autoincrement"
                    cmd1 = New OleDbCommand(sfi, cn2)
                    cmd1.ExecuteNonQuery()
                    cmd1.Cancel()

                    rerr = "SELECT Pk_LT.[Gap_From], Pk_UT.[ToVal] as [Gap_To],(DateDiff (""d"", Pk_LT.[Gap_From], Pk_UT.[ToVal])+1)/" & rtype & " as [Range] from Pk_LT, PK_UT where PK_LT.[autocolumn] = PK_UT.[autocolumn]"

                    Dim command As OleDbCommand
                    Dim adapter As OleDbDataAdapter
                    Dim Dtt As New DataTable
                    command = New OleDbCommand(rerr, cn2)
                    adapter = New OleDbDataAdapter(command)
                    Try
                        adapter.Fill(Dtt)
                    Catch ex As Exception

                    End Try
                    Try
                        rDt = Dtt

                    Catch ex As Exception

                    End Try
                    cn2.Close()
                End Using
            Catch ex As Exception

            End Try
        End If


        cDs = New DataSet()
        cDs.Tables.Add(rDt)

        Return rerr
    End Function

    Public Shared Function Sequence_Without_GrpBy() As String
        Dim rerr As String = Nothing

        GFName = "Sequence"
        Dim ccn As OleDbConnection
        If gREeCAATDemo = True Then
            ccn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
        Else
            ccn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
        End If
        ccn.Open()
        Dim filist As New List(Of Integer)
        Dim sfi As String
        sfi = "select [" & gReFirstFld & "] FROM [" & tabname & "] " & gReActualcond & ""
        Dim ccmd As New OleDbCommand(sfi, ccn)
        ccmd.CommandType = CommandType.Text
        Dim cReader As OleDbDataReader = Nothing
        Try
            cReader = ccmd.ExecuteReader()


            Do While cReader.Read
                If cReader(0).ToString Is System.DBNull.Value Or Len(cReader(0).ToString) = 0 Then
                Else
                    filist.Add(cReader(0).ToString)
                End If
            Loop
            cReader.Close()
            ccmd.Cancel()
            ccn.Close()
        Catch ex As Exception
            If cReader IsNot Nothing Then cReader.Close()
            ccmd.Cancel()
            ccn.Close()
            Throw
        End Try
        gRePeriodType = Nothing
        Dim GroupNumb = New List(Of Integer)(New Integer() {7, 13, 8, 12, 11, 14})

        Dim lstSrt As List(Of Integer) = filist.OrderBy(Function(c) c).ToList()

        Dim filterNumbers As New List(Of Integer)
        If lstSrt.Count > 0 Then filterNumbers = Enumerable.Range(Enumerable.First(lstSrt), CInt(Enumerable.Last(lstSrt) - Enumerable.First(lstSrt) + CDbl(gRePeriodType))).Except(lstSrt).ToList()


        Dim ds As New DataSet("CustomerOrders")
        Dim t1 As DataTable = ds.Tables.Add("Orders")

        Dim c1 As DataColumn = New DataColumn("Missing", GetType(Int32))
        t1.Columns.Add(c1)

        For idx As Integer = 0 To filterNumbers.Count - 1
            t1.Rows.Add()
            t1.Rows(idx)(0) = filterNumbers(idx)
        Next
        cDs = ds
        Return rerr
    End Function

End Class

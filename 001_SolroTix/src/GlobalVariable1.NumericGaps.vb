Option Compare Text
Imports System.Data.OleDb

Partial Public Class GlobalVariable1
    Public Shared Function NumericGaps() As String
        Dim sql As String = Nothing
        Dim LGroup As New ArrayList()
        Dim dt As New DataTable
        If gReGroupBy <> Nothing Then

            Dim aConnection As OleDb.OleDbConnection
            If gREeCAATDemo = True Then
                aConnection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                aConnection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If


            aConnection.Open()
            Dim reader As OleDb.OleDbDataReader
            Dim cmd As OleDb.OleDbCommand
            Dim DtGrpSQL As String
            Try
                DtGrpSQL = "Select Distinct " & gReGroupBy & " " & " FROM [" & tabname & "] " & gReActualcond & " "
                cmd = New OleDb.OleDbCommand(DtGrpSQL, aConnection)
                reader = cmd.ExecuteReader
                Do While reader.Read
                    If reader.Item(0) Is System.DBNull.Value Then
                        LGroup.Add(Nothing)
                    Else
                        LGroup.Add(reader.Item(0))
                    End If

                Loop
                reader.Close()
                cmd.Cancel()
                aConnection.Close()
            Catch ex As Exception
                aConnection.Close()
                Throw
            End Try

            For j As Integer = 0 To LGroup.Count - 1
                DropIfExists("PkGap_1")
                DropIfExists("Pk_LT")
                DropIfExists("Pk_UT")

                Dim aConnection2 As OleDb.OleDbConnection
                If gREeCAATDemo = True Then
                    aConnection2 = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    aConnection2 = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If


                aConnection2.Open()
                Dim DTGrpCmd As OleDb.OleDbCommand
                Dim DTGrpReader As OleDb.OleDbDataReader
                Dim Mnv As Long = 0
                Dim Mxv As Long = 0
                Dim DTGrpMVSQL As String
                Dim DTGrpHasValueParam As Boolean = False

                Try
                    If LGroup.Item(j) Is Nothing Then
                        If gCFNum.Contains(gReGroupBy) Or gCFMoney.Contains(gReGroupBy) Then
                            DTGrpMVSQL = " SELECT min(" & gReFirstFld & ")" & "," & "max(" & gReFirstFld & ")" & " FROM [" & tabname & "] where " & gReGroupBy & " is null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "
                        Else
                            DTGrpMVSQL = " SELECT min(" & gReFirstFld & ")" & "," & "max(" & gReFirstFld & ")" & " FROM [" & tabname & "] where " & gReGroupBy & " is null " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "
                        End If
                    Else
                        If gCFNum.Contains(gReGroupBy) Or gCFMoney.Contains(gReGroupBy) Then
                            DTGrpMVSQL = " SELECT min(" & gReFirstFld & ")" & "," & "max(" & gReFirstFld & ")" & " FROM [" & tabname & "] where " & gReGroupBy & " = ? " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "
                            DTGrpHasValueParam = True
                        Else
                            DTGrpMVSQL = " SELECT min(" & gReFirstFld & ")" & "," & "max(" & gReFirstFld & ")" & " FROM [" & tabname & "] where " & gReGroupBy & " ='" & Replace(CStr(LGroup.Item(j)), "'", "''") & "' " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "
                        End If
                    End If
                    DTGrpCmd = New OleDb.OleDbCommand(DTGrpMVSQL, aConnection2)
                    If DTGrpHasValueParam Then
                        DTGrpCmd.Parameters.AddWithValue("?", LGroup.Item(j))
                    End If
                    DTGrpReader = DTGrpCmd.ExecuteReader
                    Do While DTGrpReader.Read
                        If DTGrpReader.Item(0) Is System.DBNull.Value And DTGrpReader.Item(1) Is System.DBNull.Value Then
                        Else
                            Mnv = CLng(Fix(CDbl(DTGrpReader.Item(0))))
                            Mxv = CLng(Fix(CDbl(DTGrpReader.Item(1))))
                        End If
                    Loop
                    DTGrpReader.Close()
                    DTGrpCmd.Cancel()
                Catch ex As Exception
                    aConnection2.Close()
                    Throw
                End Try

                'Delta calculations

                Try
                    Dim cmd1 As New OleDb.OleDbCommand

                    Dim selsql As String
                    If LGroup.Item(j) Is Nothing Then
                        selsql = "SELECT DISTINCT fix(" & gReFirstFld & ") AS SEQ, fix(" & gReFirstFld & ")+1 AS SEQP INTO [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[PkGap_1] " & _
                                    "FROM [" & tabname & "] " & _
                                    "WHERE " & gReGroupBy & " is null " & _
                                    " And fix(" & gReFirstFld & ") is not null and fix(" & gReFirstFld & ") between Cdbl(" & Mnv & ") " & " and Cdbl(" & Mxv & ") " & _
                                    UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "
                    Else
                        selsql = "SELECT DISTINCT fix(" & gReFirstFld & ") AS SEQ, fix(" & gReFirstFld & ")+1 AS SEQP INTO [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[PkGap_1] " & _
                                    "FROM [" & tabname & "] " & _
                                    "WHERE " & gReGroupBy & If(DTGrpHasValueParam, " = ? ", " = '" & Replace(CStr(LGroup.Item(j)), "'", "''") & "' ") & _
                                    " And fix(" & gReFirstFld & ") is not null and fix(" & gReFirstFld & ") between Cdbl(" & Mnv & ") " & " and Cdbl(" & Mxv & ") " & _
                                    UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "
                    End If


                    cmd1 = New OleDb.OleDbCommand(selsql, aConnection2)
                    If DTGrpHasValueParam Then
                        cmd1.Parameters.AddWithValue("?", LGroup.Item(j))
                    End If


                    cmd1.ExecuteNonQuery()

                    cmd1.Cancel()
                    aConnection2.Close()
                Catch


                    aConnection2.Close()

                End Try

                'New Ndgaps
                Try
                    Using cn As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        cn.Open()
                        Dim Cmd19 As New OleDb.OleDbCommand
                        DTGrpMVSQL = Nothing

                        DTGrpMVSQL = "Alter table pkgap_1 add column autocolumn autoincrement"


                        Cmd19 = New OleDb.OleDbCommand(DTGrpMVSQL, cn)


                        Cmd19.ExecuteNonQuery()

                        Cmd19.Cancel()

                        Dim PeriodLength As Integer = CInt(gRePeriodType)
                        DTGrpMVSQL = Nothing


                        DTGrpMVSQL = "SELECT PkGap_2.seq+cint(1) AS Gap_From, PkGap_2.autocolumn AS LRecno into Pk_LT FROM PkGap_1 AS PkGap_2 LEFT JOIN (Select  PkGap_1.seq from  PkGap_1 INNER JOIN   PkGap_1 as PkGap ON  PkGap_1.seqp=  PkGap.seq  )  AS IPkGap ON PkGap_2.seq = IPkGap.seq WHERE (((IPkGap.seq) Is Null) AND (([PkGap_2].[seq]+cint(1))  Between Cdbl(" & Mnv & ") And Cdbl(" & Mxv & ")))"
                        Cmd19 = New OleDb.OleDbCommand(DTGrpMVSQL, cn)
                        Cmd19.ExecuteNonQuery()

                        Cmd19.Cancel()

                        DTGrpMVSQL = Nothing


                        DTGrpMVSQL = "SELECT PkGap_2.seq-cint(1) AS ToVal, PkGap_2.autocolumn AS URecno into Pk_UT FROM PkGap_1 AS PkGap_2 LEFT JOIN (Select  PkGap.seq from  PkGap_1 as PkGap INNER JOIN   PkGap_1 ON  PkGap.seq=  PkGap_1.seqp  )  AS IPkGap ON PkGap_2.SEQ = IPkGap.seq WHERE (((IPkGap.seq) Is Null) AND (([PkGap_2].[seq]-cint(1)) Between Cdbl(" & Mnv & ") And Cdbl(" & Mxv & ")));"
                        Cmd19 = New OleDb.OleDbCommand(DTGrpMVSQL, cn)
                        Cmd19.ExecuteNonQuery()

                        Cmd19.Cancel()

                        DTGrpMVSQL = Nothing


                        DTGrpMVSQL = "Alter table Pk_LT Alter column LRecNo Numeric"

                        Cmd19 = New OleDb.OleDbCommand(DTGrpMVSQL, cn)

                        Cmd19.ExecuteNonQuery()

                        Cmd19.Cancel()

                        DTGrpMVSQL = Nothing


                        DTGrpMVSQL = "Alter table Pk_UT Alter column URecNo Numeric"
                        Cmd19 = New OleDb.OleDbCommand(DTGrpMVSQL, cn)

                        Cmd19.ExecuteNonQuery()

                        Cmd19.Cancel()

                        DTGrpMVSQL = Nothing

                        DTGrpMVSQL = "Alter table Pk_LT add column autocolumn autoincrement"
                        Cmd19 = New OleDb.OleDbCommand(DTGrpMVSQL, cn)

                        Cmd19.ExecuteNonQuery()

                        Cmd19.Cancel()

                        DTGrpMVSQL = Nothing

                        DTGrpMVSQL = "Alter table Pk_UT add column autocolumn autoincrement"
                        Cmd19 = New OleDb.OleDbCommand(DTGrpMVSQL, cn)

                        Cmd19.ExecuteNonQuery()

                        Cmd19.Cancel()

                        sql = "SELECT Pk_LT.[Gap_From],Pk_UT.[ToVal] as [Gap_To],(Pk_UT.[ToVal] - Pk_LT.[Gap_From] +1)/ " & PeriodLength & " as [Range] from Pk_LT, PK_UT where PK_LT.[autocolumn] = PK_UT.[autocolumn]"

                        Dim GapCmd As OleDb.OleDbCommand
                        Dim GapDA As OleDb.OleDbDataAdapter
                        Dim tempGapDt As New DataTable


                        GapCmd = New OleDb.OleDbCommand(sql, cn)
                        GapDA = New OleDb.OleDbDataAdapter(GapCmd)

                        Try
                            GapDA.Fill(tempGapDt)
                        Catch ex As Exception

                        End Try


                        Try
                            tempGapDt.Columns.Add(gReGroupBy.Replace("[", "").Replace("]", ""), GetType(System.String))
                            For i As Integer = 0 To tempGapDt.Rows.Count - 1
                                tempGapDt.Rows(i).Item(tempGapDt.Columns.Count - 1) = LGroup.Item(j)
                            Next
                        Catch ex As Exception

                        End Try

                        Try
                            If tempGapDt Is Nothing Then
                            Else
                                If dt Is Nothing Then
                                    dt = tempGapDt
                                Else
                                    dt.Merge(tempGapDt)
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                        cn.Close()
                    End Using
                Catch ex As Exception
                    Throw
                End Try

            Next
            Try
                dt.Columns(3).SetOrdinal(0)
            Catch ex As Exception

            End Try


        Else

            DropIfExists("PkGap_1")
            DropIfExists("Pk_LT")
            DropIfExists("Pk_UT")
            Dim aConnection As OleDb.OleDbConnection
            If gREeCAATDemo = True Then
                aConnection = New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                aConnection = New OleDb.OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If


            aConnection.Open()
            Dim reader As OleDb.OleDbDataReader
            Dim cmd As OleDb.OleDbCommand
            Dim Mnv As Long = 0
            Dim Mxv As Long = 0
            Dim sqlText As String
            Try
                sqlText = " SELECT min(" & gReFirstFld & ")" & "," & "max(" & gReFirstFld & ")" & " FROM [" & tabname & "] "
                cmd = New OleDb.OleDbCommand(sqlText, aConnection)
                reader = cmd.ExecuteReader
                Do While reader.Read
                    If reader.Item(0) Is System.DBNull.Value And reader.Item(1) Is System.DBNull.Value Then
                    Else
                        Mnv = CLng(Fix(CDbl(reader.Item(0))))
                        Mxv = CLng(Fix(CDbl(reader.Item(1))))
                    End If
                Loop
                reader.Close()
                cmd.Cancel()
            Catch ex As Exception
                aConnection.Close()
                Throw
            End Try

            Try
                Dim cmd1 As New OleDb.OleDbCommand

                Dim selsql As String
                selsql = "SELECT DISTINCT fix(" & gReFirstFld & ") AS SEQ, fix(" & gReFirstFld & ")+1 AS SEQP INTO [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[PkGap_1] " & _
                            "FROM [" & tabname & "] " & _
                            "WHERE " & _
                            " fix(" & gReFirstFld & ") is not null and fix(" & gReFirstFld & ") between Cdbl(" & Mnv & ") " & " and Cdbl(" & Mxv & ") " & _
                            UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "

                cmd1 = New OleDb.OleDbCommand(selsql, aConnection)


                cmd1.ExecuteNonQuery()

                cmd1.Cancel()
                aConnection.Close()
            Catch


                aConnection.Close()

            End Try

            'making a new pkgap table
            Try
                Using cn As New OleDb.OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    cn.Open()
                    Dim Cmd19 As New OleDb.OleDbCommand
                    sqlText = Nothing

                    sqlText = "Alter table pkgap_1 add column autocolumn autoincrement"


                    Cmd19 = New OleDb.OleDbCommand(sqlText, cn)


                    Cmd19.ExecuteNonQuery()

                    Cmd19.Cancel()

                    Dim PeriodLength As Integer = CInt(gRePeriodType)
                    sqlText = Nothing


                    sqlText = "SELECT PkGap_2.seq+cint(1) AS Gap_From, PkGap_2.autocolumn AS LRecno into Pk_LT FROM PkGap_1 AS PkGap_2 LEFT JOIN (Select  PkGap_1.seq from  PkGap_1 INNER JOIN   PkGap_1 as PkGap ON  PkGap_1.seqp=  PkGap.seq  )  AS IPkGap ON PkGap_2.seq = IPkGap.seq WHERE (((IPkGap.seq) Is Null) AND (([PkGap_2].[seq]+cint(1))  Between Cdbl(" & Mnv & ") And Cdbl(" & Mxv & ")))"
                    Cmd19 = New OleDb.OleDbCommand(sqlText, cn)
                    Cmd19.ExecuteNonQuery()

                    Cmd19.Cancel()

                    sqlText = Nothing


                    sqlText = "SELECT PkGap_2.seq-cint(1) AS ToVal, PkGap_2.autocolumn AS URecno into Pk_UT FROM PkGap_1 AS PkGap_2 LEFT JOIN (Select  PkGap.seq from  PkGap_1 as PkGap INNER JOIN   PkGap_1 ON  PkGap.seq=  PkGap_1.seqp  )  AS IPkGap ON PkGap_2.SEQ = IPkGap.seq WHERE (((IPkGap.seq) Is Null) AND (([PkGap_2].[seq]-cint(1)) Between Cdbl(" & Mnv & ") And Cdbl(" & Mxv & ")));"
                    Cmd19 = New OleDb.OleDbCommand(sqlText, cn)
                    Cmd19.ExecuteNonQuery()

                    Cmd19.Cancel()

                    sqlText = Nothing


                    sqlText = "Alter table Pk_LT Alter column LRecNo Numeric"

                    Cmd19 = New OleDb.OleDbCommand(sqlText, cn)

                    Cmd19.ExecuteNonQuery()

                    Cmd19.Cancel()

                    sqlText = Nothing


                    sqlText = "Alter table Pk_UT Alter column URecNo Numeric"
                    Cmd19 = New OleDb.OleDbCommand(sqlText, cn)

                    Cmd19.ExecuteNonQuery()

                    Cmd19.Cancel()

                    sqlText = Nothing

                    sqlText = "Alter table Pk_LT add column autocolumn autoincrement"
                    Cmd19 = New OleDb.OleDbCommand(sqlText, cn)

                    Cmd19.ExecuteNonQuery()

                    Cmd19.Cancel()

                    sqlText = Nothing

                    sqlText = "Alter table Pk_UT add column autocolumn autoincrement"
                    Cmd19 = New OleDb.OleDbCommand(sqlText, cn)

                    Cmd19.ExecuteNonQuery()

                    Cmd19.Cancel()

                    sql = "SELECT Pk_LT.[Gap_From],Pk_UT.[ToVal] as [Gap_To],(Pk_UT.[ToVal] - Pk_LT.[Gap_From] +1)/ " & PeriodLength & " as [Range] from Pk_LT, PK_UT where PK_LT.[autocolumn] = PK_UT.[autocolumn]"

                    Dim GapCmd As OleDb.OleDbCommand
                    Dim GapDA As OleDb.OleDbDataAdapter
                    Dim tempGapDt As New DataTable
                    GapCmd = New OleDb.OleDbCommand(sql, cn)
                    GapDA = New OleDb.OleDbDataAdapter(GapCmd)

                    Try
                        GapDA.Fill(tempGapDt)
                    Catch ex As Exception

                    End Try


                    Try
                        dt = tempGapDt

                    Catch ex As Exception

                    End Try


                    cn.Close()


                End Using
            Catch ex As Exception
                Throw
            End Try
        End If


        cDs = New DataSet
        cDs.Tables.Add(dt)

        Return sql

    End Function

End Class

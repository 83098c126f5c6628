Option Compare Text

Imports System.Data.OleDb


Partial Public Class GlobalVariable1

    Public Shared Function DateDiffFunction() As String
        Dim DD_proc_str As String = Nothing
        Dim Ren_acs As String = Nothing
        Try
            Ren_acs = Replace(gReActualcond, "WHERE ", "WHERE t.", 1, 1, CompareMethod.Text)
            Ren_acs = Ren_acs.Replace("AND  ", "AND t.")
        Catch ex As Exception

        End Try
        GFName = ("DateDifference")
        Dim al As New ArrayList
        Dim dt_result As New DataTable
        If gReGroupBy <> Nothing Then
            Dim con As OleDbConnection
            If gREeCAATDemo Then
                con = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                con = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If
            con.Open()
            Try

                Dim query As String = "Select Distinct " & gReGroupBy & "  FROM [" & tabname & "] " & gReActualcond & " "

                Dim cmd As OleDbCommand = New OleDbCommand(query, con)
                Dim dr1 As OleDbDataReader = cmd.ExecuteReader()

                While dr1.Read()
                    If dr1(0) Is System.DBNull.Value Then
                        al.Add(System.DBNull.Value)
                    Else
                        al.Add(dr1(0))
                    End If

                End While
                dr1.Close()
                cmd.Cancel()
                con.Close()

            Catch ex As Exception
                con.Close()
                Throw
            End Try

            For iii = 0 To al.Count - 1
                DropIfExists("DateDifference")
                Dim mem As OleDbConnection
                If gREeCAATDemo Then
                    mem = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                Else
                    mem = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                End If


                mem.Open()
                Try
                    Dim dd As String = Nothing
                    Dim groupValue As Object = Nothing

                    If al(iii) Is System.DBNull.Value Then
                        dd = ("select * into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[DateDifference] from [" & tabname & "] where " & gReGroupBy & " Is Null") & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "

                    ElseIf gCFNum.Contains(gReGroupBy) Or gCFMoney.Contains(gReGroupBy) Then
                        dd = ("select * into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[DateDifference] from [" & tabname & "] where  " & gReGroupBy & " = ?") & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "
                        groupValue = al(iii)

                    Else
                        dd = ("select * into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[DateDifference] from [" & tabname & "] where " & gReGroupBy & " = ?") & " " & UCase(Replace(LCase(gReActualcond), "where", " and ", 1, 1)) & " "
                        groupValue = CStr(al(iii))

                    End If
                    Dim cmd As OleDbCommand = New OleDbCommand(dd, mem)
                    If groupValue IsNot Nothing Then cmd.Parameters.AddWithValue("?", groupValue)
                    cmd.ExecuteNonQuery()
                    cmd.Cancel()
                    mem.Close()
                Catch ex As Exception
                    mem.Close()
                    Throw
                End Try
                Try
                    Using tempcon As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        tempcon.Open()
                        Dim tempcmd As New OleDbCommand
                        Dim tmpqury As String = Nothing
                        tmpqury = "Alter table [DateDifference] add column " & "sc_no autoincrement"
                        tempcmd = New OleDbCommand(tmpqury, tempcon)
                        tempcmd.ExecuteNonQuery()
                        tempcmd.Cancel()
                        tempcon.Close()
                    End Using

                Catch ex As Exception


                End Try

                Select Case gReIncrVal

                    Case "Date"
                        If gReintFld = "ShowAllData" Then

                            DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('y', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "],t.sc_no FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol],sc_no FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") order by sc_no"

                        ElseIf gReintFld = "ShowDifferenceOnly" Then

                            DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('y', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "],t.sc_no FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('y', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1  union  select  " & gReMinVal & ",0 as [DateDiffCol],sc_no FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") order by sc_no"

                        End If
                    Case "Month"
                        If gReintFld = "ShowAllData" Then

                            DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('m', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "],t.sc_no FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & "  union  select  " & gReMinVal & ",0 as [DateDiffCol],sc_no FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") order by sc_no"
                        Else

                            DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('m', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "],t.sc_no FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('m', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1  union  select  " & gReMinVal & ",0 as [DateDiffCol],sc_no FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") Order by sc_no"
                        End If
                    Case "Quarter"
                        If gReintFld = "ShowAllData" Then

                            DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('q', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "],t.sc_no FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol],sc_no FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") order by sc_no"
                        Else

                            DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('q', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "],t.sc_no FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('q', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1 union  select  " & gReMinVal & ",0 as [DateDiffCol],sc_no FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") order by sc_no"
                        End If
                    Case "Week"
                        If gReintFld = "ShowAllData" Then

                            DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('ww', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "],t.sc_no FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol],sc_no FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") order by sc_no"
                        Else

                            DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('ww', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "],t.sc_no FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('ww', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1  union  select  " & gReMinVal & ",0 as [DateDiffCol],sc_no FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") order by sc_no"
                        End If
                    Case "Year"
                        If gReintFld = "ShowAllData" Then

                            DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('yyyy', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "],t.sc_no FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol],sc_no FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") order by sc_no"
                        Else

                            DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('yyyy', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "],t.sc_no FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('yyyy', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1 union  select  " & gReMinVal & ",0 as [DateDiffCol],sc_no FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") order by sc_no"
                        End If
                End Select
                Using cn As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    cn.Open()
                    Dim cmd As OleDbCommand
                    Dim dad As OleDbDataAdapter
                    Dim dt As New DataTable
                    cmd = New OleDbCommand(DD_proc_str, cn)
                    dad = New OleDbDataAdapter(cmd)
                    Try
                        dad.Fill(dt)
                    Catch ex As Exception
                        Throw
                    End Try
                    Try
                        Dim dt2 As DataTable = New DataTable
                        Try
                            For ik = 0 To dt.Columns.Count - 1
                                dt2.Columns.Add(dt.Columns(ik).ColumnName, dt.Columns(ik).DataType)
                            Next

                        Catch ex As Exception

                        End Try
                        If dt IsNot Nothing Then
                            If dt_result Is Nothing Then
                                For iv = 0 To dt.Rows.Count - 1
                                    Dim dr1 As DataRow = dt2.NewRow()
                                    Try
                                        For ii = 0 To dt.Columns.Count - 1
                                            If ii = dt.Columns.Count - 2 Then
                                                If iv = 0 Then
                                                    dr1(ii) = 0


                                                Else
                                                    dr1(ii) = dt.Rows(iv - 1)(ii)


                                                End If

                                            Else
                                                dr1(ii) = dt.Rows(iv)(ii)

                                            End If

                                        Next
                                        dt2.Rows.Add(dr1)
                                    Catch ex As Exception

                                    End Try

                                Next
                                Try
                                    dt2.Columns.RemoveAt(dt2.Columns.Count - 1)

                                Catch ex As Exception

                                End Try

                                dt_result = dt2
                            Else
                                For iv = 0 To dt.Rows.Count - 1
                                    Dim dr1 As DataRow = dt2.NewRow()
                                    Try
                                        For ii = 0 To dt.Columns.Count - 1
                                            If ii = dt.Columns.Count - 2 Then
                                                If iv = 0 Then
                                                    dr1(ii) = 0


                                                Else
                                                    dr1(ii) = dt.Rows(iv - 1)(ii)


                                                End If

                                            Else
                                                dr1(ii) = dt.Rows(iv)(ii)

                                            End If

                                        Next
                                        dt2.Rows.Add(dr1)
                                    Catch ex As Exception

                                    End Try

                                Next
                                Try
                                    dt2.Columns.RemoveAt(dt2.Columns.Count - 1)

                                Catch ex As Exception

                                End Try

                                dt_result.Merge(dt2)

                            End If
                        End If
                    Catch ex As Exception

                    End Try

                    cn.Close()

                End Using


            Next
        Else
            DropIfExists("DateDifference")
            Dim mem As OleDbConnection
            If gREeCAATDemo Then
                mem = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
            Else
                mem = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
            End If


            mem.Open()
            Try
                Dim dd As String = "select * into [;database=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb].[DateDifference] from [" & tabname & "] " & gReActualcond & ""
                Dim cmd As OleDbCommand = New OleDbCommand(dd, mem)
                cmd.ExecuteNonQuery()
                cmd.Cancel()
                mem.Close()
            Catch ex As Exception
                mem.Close()

            End Try
            Try
                Using tempcon As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    tempcon.Open()
                    Dim tempcmd As New OleDbCommand
                    Dim tmpqury As String = Nothing
                    tmpqury = "Alter table [DateDifference] add column " & "sc_no autoincrement"
                    tempcmd = New OleDbCommand(tmpqury, tempcon)
                    tempcmd.ExecuteNonQuery()
                    tempcmd.Cancel()
                    tempcon.Close()
                End Using

            Catch ex As Exception


            End Try
            Select Case gReIncrVal

                Case "Date"
                    If gReintFld = "ShowAllData" Then

                        DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('y', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "]  FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol]  FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") "

                    ElseIf gReintFld = "ShowDifferenceOnly" Then

                        DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('y', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "]  FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('y', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1  union  select  " & gReMinVal & ",0 as [DateDiffCol]  FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ")  "

                    End If
                Case "Month"
                    If gReintFld = "ShowAllData" Then

                        DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('m', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & "  union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ")"
                    Else

                        DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('m', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('m', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1  union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") "
                    End If
                Case "Quarter"
                    If gReintFld = "ShowAllData" Then

                        DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('q', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ")"
                    Else

                        DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('q', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('q', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1 union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") "
                    End If
                Case "Week"
                    If gReintFld = "ShowAllData" Then

                        DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('ww', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ")"
                    Else

                        DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('ww', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('ww', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1  union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") "
                    End If
                Case "Year"
                    If gReintFld = "ShowAllData" Then

                        DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('yyyy', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ")"
                    Else

                        DD_proc_str = "select " & gReMaxVal & ",DATEDIFF('yyyy', T." & gReFirstFld & ", T1." & gReFirstFld & ") As [" & gReSecFld & "] FROM [DateDifference] T ,   [DateDifference] T1           where  T.sc_no =T1.sc_no-1 " & Replace(Ren_acs, "where ", " and ", 1, 1, CompareMethod.Text) & " and DATEDIFF('yyyy', T." & gReFirstFld & ", T1." & gReFirstFld & ") >=1 union  select  " & gReMinVal & ",0 as [DateDiffCol] FROM [DateDifference] where sc_no=(select count(*) FROM [DateDifference] " & Replace(LCase(gReActualcond), "t.", "") & ") "
                    End If
            End Select
            Using cn As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                cn.Open()
                Dim cmd As OleDbCommand
                Dim dad As OleDbDataAdapter
                Dim dt As New DataTable
                cmd = New OleDbCommand(DD_proc_str, cn)
                dad = New OleDbDataAdapter(cmd)
                Try
                    dad.Fill(dt)
                Catch ex As Exception
                    Throw
                End Try
                Try
                    dt_result = dt

                Catch ex As Exception

                End Try

                cn.Close()

            End Using

        End If
        cDs = New DataSet
        cDs.Tables.Add(dt_result)
        Return DD_proc_str
    End Function
End Class

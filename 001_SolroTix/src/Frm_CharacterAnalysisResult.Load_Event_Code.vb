Option Compare Text
Imports System.Data.OleDb

Partial Public Class Frm_CharacterAnalysisResult
    Inherits Form

    Public Sub Load_Event_Code()

        Try
            Cbo_LoadTab.Items.Add("--None--")

        Catch ex As Exception

        End Try

        If gReGroupBy = Nothing Then
            Btn_Extract.Visible = False
            TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count - 1)
        Else
            Btn_Extract.Visible = True
        End If
        Dim Querystring As String = Nothing

        MergeDataSet = New DataSet()
        MergeDataTable = New DataTable()

        Dim DtSum1 As New DataTable
        Dim DtSum2 As New DataTable
        Dim DtSum3 As New DataTable
        Dim DtSum4 As New DataTable
        Dim DtSum5 As New DataTable
        Dim DtSum6 As New DataTable
        Dim DtSum7 As New DataTable
        Dim DtSum8 As New DataTable
        Dim DtSum9 As New DataTable
        Try
            For I = 0 To gRESelFld_ToDis.Count - 1
                Querystring = Querystring & "[" & gRESelFld_ToDis(I).ToString & "],"
            Next
            Querystring = Querystring.TrimEnd(",")
        Catch ex As Exception

        End Try

        Try
            Dim sql As String = Nothing
            Dim sqlStr As String = Nothing
            Dim cmd As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                If gReGroupBy = Nothing Then
                    sql = "Select " & Querystring & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='a' or left(" & gReFirstFld & ",1)='A') Or (left(" & gReFirstFld & ",1)='b' or left(" & gReFirstFld & ",1)='B') Or (left(" & gReFirstFld & ",1)='c' or left(" & gReFirstFld & ",1)='C')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc "

                Else

                    sql = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='a' or left(" & gReFirstFld & ",1)='A') Or (left(" & gReFirstFld & ",1)='b' or left(" & gReFirstFld & ",1)='B') Or (left(" & gReFirstFld & ",1)='c' or left(" & gReFirstFld & ",1)='C')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

            End If
            Ds = New DataSet()
            Ds1 = New DataSet()
            If Svr_sCAAT_Active = False Then
                Dim Cmd1 As OleDbCommand = Nothing
                Dim Dpt1 As OleDbDataAdapter = Nothing
                Dim Cn1 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo Then
                        Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                Cn1.Open()
                Try

                    Cmd1 = New OleDbCommand
                    Cmd1.Connection = Cn1

                    Cmd1.CommandText = sql
                    Dim dr As OleDbDataReader = Cmd1.ExecuteReader()
                    Dpt1 = New OleDbDataAdapter(sql, Cn1)    'Getting The Command Into DataAdapter
                    Dpt1.Fill(Ds)
                    Dpt1.Fill(Ds1)

                    Cmd1.Cancel()
                Finally
                    Cn1.Close()
                End Try
            End If
            DataGridView1.DataSource = Ds.Tables(0)
            DtSum1 = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("CharStrata-1")
        Catch ex As Exception

        End Try
        Try
            Dim sql As String = Nothing
            Dim sqlStr As String = Nothing
            Dim cmd As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                If gReGroupBy = Nothing Then
                    sql = "Select " & Querystring & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='d' or left(" & gReFirstFld & ",1)='D') Or (left(" & gReFirstFld & ",1)='e' or left(" & gReFirstFld & ",1)='E') Or (left(" & gReFirstFld & ",1)='f' or left(" & gReFirstFld & ",1)='F')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc "

                Else
                    sql = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='d' or left(" & gReFirstFld & ",1)='D') Or (left(" & gReFirstFld & ",1)='e' or left(" & gReFirstFld & ",1)='E') Or (left(" & gReFirstFld & ",1)='f' or left(" & gReFirstFld & ",1)='F'))  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

            End If
            Ds = New DataSet()
            Ds2 = New DataSet()
            If Svr_sCAAT_Active = False Then
                Dim Cmd1 As OleDbCommand = Nothing
                Dim Dpt1 As OleDbDataAdapter = Nothing
                Dim Cn1 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo Then
                        Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                Cn1.Open()
                Try

                    Cmd1 = New OleDbCommand
                    Cmd1.Connection = Cn1

                    Cmd1.CommandText = sql
                    Dim dr As OleDbDataReader = Cmd1.ExecuteReader()
                    Dpt1 = New OleDbDataAdapter(sql, Cn1)    'Getting The Command Into DataAdapter
                    Dpt1.Fill(Ds)
                    Dpt1.Fill(Ds2)

                    Cmd1.Cancel()
                Finally
                    Cn1.Close()
                End Try
            End If
            DataGridView2.DataSource = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("CharStrata-2")
            DtSum2 = Ds.Tables(0)
        Catch ex As Exception

        End Try

        Try
            Dim sql As String = Nothing
            Dim sqlStr As String = Nothing
            Dim cmd As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                If gReGroupBy = Nothing Then
                    sql = "Select " & Querystring & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='g' or left(" & gReFirstFld & ",1)='G') Or (left(" & gReFirstFld & ",1)='h' or left(" & gReFirstFld & ",1)='H') Or (left(" & gReFirstFld & ",1)='i' or left(" & gReFirstFld & ",1)='I')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc "

                Else
                    sql = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='g' or left(" & gReFirstFld & ",1)='G') Or (left(" & gReFirstFld & ",1)='h' or left(" & gReFirstFld & ",1)='H') Or (left(" & gReFirstFld & ",1)='i' or left(" & gReFirstFld & ",1)='I'))  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

            End If
            Ds = New DataSet()
            Ds3 = New DataSet()
            If Svr_sCAAT_Active = False Then
                Dim Cmd1 As OleDbCommand = Nothing
                Dim Dpt1 As OleDbDataAdapter = Nothing
                Dim Cn1 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo Then
                        Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                Cn1.Open()
                Try

                    Cmd1 = New OleDbCommand
                    Cmd1.Connection = Cn1

                    Cmd1.CommandText = sql
                    Dim dr As OleDbDataReader = Cmd1.ExecuteReader()
                    Dpt1 = New OleDbDataAdapter(sql, Cn1)    'Getting The Command Into DataAdapter
                    Dpt1.Fill(Ds)
                    Dpt1.Fill(Ds3)

                    Cmd1.Cancel()
                Finally
                    Cn1.Close()
                End Try
            End If
            DataGridView3.DataSource = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("CharStrata-3")
            DtSum3 = Ds.Tables(0)
        Catch ex As Exception

        End Try
        Try
            Dim sql As String = Nothing
            Dim sqlStr As String = Nothing
            Dim cmd As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                If gReGroupBy = Nothing Then
                    sql = "Select " & Querystring & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='j' or left(" & gReFirstFld & ",1)='J') Or (left(" & gReFirstFld & ",1)='k' or left(" & gReFirstFld & ",1)='K') Or (left(" & gReFirstFld & ",1)='l' or left(" & gReFirstFld & ",1)='L')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc "

                Else
                    sql = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='j' or left(" & gReFirstFld & ",1)='J') Or (left(" & gReFirstFld & ",1)='k' or left(" & gReFirstFld & ",1)='K') Or (left(" & gReFirstFld & ",1)='l' or left(" & gReFirstFld & ",1)='L'))  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

            End If
            Ds = New DataSet()
            Ds4 = New DataSet()
            If Svr_sCAAT_Active = False Then
                Dim Cmd1 As OleDbCommand = Nothing
                Dim Dpt1 As OleDbDataAdapter = Nothing
                Dim Cn1 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo Then
                        Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                Cn1.Open()
                Try

                    Cmd1 = New OleDbCommand
                    Cmd1.Connection = Cn1

                    Cmd1.CommandText = sql
                    Dim dr As OleDbDataReader = Cmd1.ExecuteReader()
                    Dpt1 = New OleDbDataAdapter(sql, Cn1)    'Getting The Command Into DataAdapter
                    Dpt1.Fill(Ds)
                    Dpt1.Fill(Ds4)

                    Cmd1.Cancel()
                Finally
                    Cn1.Close()
                End Try
            End If
            DataGridView4.DataSource = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("CharStrata-4")
            DtSum4 = Ds.Tables(0)
        Catch ex As Exception

        End Try


        Try
            Dim sql As String = Nothing
            Dim sqlStr As String = Nothing
            Dim cmd As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                If gReGroupBy = Nothing Then
                    sql = "Select " & Querystring & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='m' or left(" & gReFirstFld & ",1)='M') Or (left(" & gReFirstFld & ",1)='n' or left(" & gReFirstFld & ",1)='N') Or (left(" & gReFirstFld & ",1)='o' or left(" & gReFirstFld & ",1)='O')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc "

                Else
                    sql = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='m' or left(" & gReFirstFld & ",1)='M') Or (left(" & gReFirstFld & ",1)='n' or left(" & gReFirstFld & ",1)='N') Or (left(" & gReFirstFld & ",1)='o' or left(" & gReFirstFld & ",1)='O'))  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

            End If
            Ds = New DataSet()
            Ds5 = New DataSet()
            If Svr_sCAAT_Active = False Then
                Dim Cmd1 As OleDbCommand = Nothing
                Dim Dpt1 As OleDbDataAdapter = Nothing
                Dim Cn1 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo Then
                        Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                Cn1.Open()
                Try

                    Cmd1 = New OleDbCommand
                    Cmd1.Connection = Cn1

                    Cmd1.CommandText = sql
                    Dim dr As OleDbDataReader = Cmd1.ExecuteReader()
                    Dpt1 = New OleDbDataAdapter(sql, Cn1)    'Getting The Command Into DataAdapter
                    Dpt1.Fill(Ds)
                    Dpt1.Fill(Ds5)

                    Cmd1.Cancel()
                Finally
                    Cn1.Close()
                End Try
            End If
            DataGridView5.DataSource = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("CharStrata-5")
            DtSum5 = Ds.Tables(0)
        Catch ex As Exception

        End Try

        Try
            Dim sql As String = Nothing
            Dim sqlStr As String = Nothing
            Dim cmd As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                If gReGroupBy = Nothing Then
                    sql = "Select " & Querystring & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='p' or left(" & gReFirstFld & ",1)='P') Or (left(" & gReFirstFld & ",1)='q' or left(" & gReFirstFld & ",1)='Q') Or (left(" & gReFirstFld & ",1)='r' or left(" & gReFirstFld & ",1)='R')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc "

                Else
                    sql = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='p' or left(" & gReFirstFld & ",1)='P') Or (left(" & gReFirstFld & ",1)='q' or left(" & gReFirstFld & ",1)='Q') Or (left(" & gReFirstFld & ",1)='r' or left(" & gReFirstFld & ",1)='R'))  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

            End If
            Ds = New DataSet()
            Ds6 = New DataSet()
            If Svr_sCAAT_Active = False Then
                Dim Cmd1 As OleDbCommand = Nothing
                Dim Dpt1 As OleDbDataAdapter = Nothing
                Dim Cn1 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo Then
                        Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                Cn1.Open()
                Try

                    Cmd1 = New OleDbCommand
                    Cmd1.Connection = Cn1

                    Cmd1.CommandText = sql
                    Dim dr As OleDbDataReader = Cmd1.ExecuteReader()
                    Dpt1 = New OleDbDataAdapter(sql, Cn1)    'Getting The Command Into DataAdapter
                    Dpt1.Fill(Ds)
                    Dpt1.Fill(Ds6)

                    Cmd1.Cancel()
                Finally
                    Cn1.Close()
                End Try
            End If
            DataGridView6.DataSource = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("CharStrata-6")
            DtSum6 = Ds.Tables(0)
        Catch ex As Exception

        End Try

        Try
            Dim sql As String = Nothing
            Dim sqlStr As String = Nothing
            Dim cmd As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                If gReGroupBy = Nothing Then
                    sql = "Select " & Querystring & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='s' or left(" & gReFirstFld & ",1)='S') Or (left(" & gReFirstFld & ",1)='t' or left(" & gReFirstFld & ",1)='T') Or (left(" & gReFirstFld & ",1)='u' or left(" & gReFirstFld & ",1)='U')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc "

                Else
                    sql = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='s' or left(" & gReFirstFld & ",1)='S') Or (left(" & gReFirstFld & ",1)='t' or left(" & gReFirstFld & ",1)='T') Or (left(" & gReFirstFld & ",1)='u' or left(" & gReFirstFld & ",1)='U')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

            End If
            Ds = New DataSet()
            Ds7 = New DataSet()
            If Svr_sCAAT_Active = False Then
                Dim Cmd1 As OleDbCommand = Nothing
                Dim Dpt1 As OleDbDataAdapter = Nothing
                Dim Cn1 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo Then
                        Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                Cn1.Open()
                Try

                    Cmd1 = New OleDbCommand
                    Cmd1.Connection = Cn1

                    Cmd1.CommandText = sql
                    Dim dr As OleDbDataReader = Cmd1.ExecuteReader()
                    Dpt1 = New OleDbDataAdapter(sql, Cn1)    'Getting The Command Into DataAdapter
                    Dpt1.Fill(Ds)
                    Dpt1.Fill(Ds7)

                    Cmd1.Cancel()
                Finally
                    Cn1.Close()
                End Try
            End If
            DataGridView7.DataSource = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("CharStrata-7")
            DtSum7 = Ds.Tables(0)
        Catch ex As Exception

        End Try

        Try
            Dim sql As String = Nothing
            Dim sqlStr As String = Nothing
            Dim cmd As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                If gReGroupBy = Nothing Then
                    sql = "Select " & Querystring & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='v' or left(" & gReFirstFld & ",1)='V') Or (left(" & gReFirstFld & ",1)='w' or left(" & gReFirstFld & ",1)='W') Or (left(" & gReFirstFld & ",1)='x' or left(" & gReFirstFld & ",1)='X')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc "

                Else
                    sql = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='v' or left(" & gReFirstFld & ",1)='V') Or (left(" & gReFirstFld & ",1)='w' or left(" & gReFirstFld & ",1)='W') Or (left(" & gReFirstFld & ",1)='x' or left(" & gReFirstFld & ",1)='X'))  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

            End If
            Ds = New DataSet()
            Ds8 = New DataSet()
            If Svr_sCAAT_Active = False Then
                Dim Cmd1 As OleDbCommand = Nothing
                Dim Dpt1 As OleDbDataAdapter = Nothing
                Dim Cn1 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo Then
                        Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                Cn1.Open()
                Try

                    Cmd1 = New OleDbCommand
                    Cmd1.Connection = Cn1

                    Cmd1.CommandText = sql
                    Dim dr As OleDbDataReader = Cmd1.ExecuteReader()
                    Dpt1 = New OleDbDataAdapter(sql, Cn1)    'Getting The Command Into DataAdapter
                    Dpt1.Fill(Ds)
                    Dpt1.Fill(Ds8)

                    Cmd1.Cancel()
                Finally
                    Cn1.Close()
                End Try
            End If
            DataGridView8.DataSource = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("CharStrata-8")
            DtSum8 = Ds.Tables(0)
        Catch ex As Exception

        End Try

        Try
            Dim sql As String = Nothing
            Dim sqlStr As String = Nothing
            Dim cmd As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                If gReGroupBy = Nothing Then
                    sql = "Select " & Querystring & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='y' or left(" & gReFirstFld & ",1)='Y') Or (left(" & gReFirstFld & ",1)='z' or left(" & gReFirstFld & ",1)='Z')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc "

                Else
                    sql = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='y' or left(" & gReFirstFld & ",1)='Y') Or (left(" & gReFirstFld & ",1)='z' or left(" & gReFirstFld & ",1)='Z'))  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

            End If
            Ds = New DataSet()
            Ds9 = New DataSet()
            If Svr_sCAAT_Active = False Then
                Dim Cmd1 As OleDbCommand = Nothing
                Dim Dpt1 As OleDbDataAdapter = Nothing
                Dim Cn1 As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                Else
                    If gREeCAATDemo Then
                        Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            Cn1 = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                        Else
                            Cn1 = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                Cn1.Open()
                Try

                    Cmd1 = New OleDbCommand
                    Cmd1.Connection = Cn1

                    Cmd1.CommandText = sql
                    Dim dr As OleDbDataReader = Cmd1.ExecuteReader()
                    Dpt1 = New OleDbDataAdapter(sql, Cn1)    'Getting The Command Into DataAdapter
                    Dpt1.Fill(Ds)
                    Dpt1.Fill(Ds9)

                    Cmd1.Cancel()
                Finally
                    Cn1.Close()
                End Try
            End If
            DataGridView9.DataSource = Ds.Tables(0)
            Cbo_LoadTab.Items.Add("CharStrata-9")
            DtSum9 = Ds.Tables(0)
        Catch ex As Exception

        End Try
        Try
            MergeDataTable.Clear()
            'Updating the Main DataGrid
            If DtSum1.Rows.Count > 0 Then
                MergeDataTable.Merge(DtSum1)
            End If
            If DtSum2.Rows.Count > 0 Then
                MergeDataTable.Merge(DtSum2)
            End If

            If DtSum3.Rows.Count > 0 Then
                MergeDataTable.Merge(DtSum3)
            End If

            If DtSum4.Rows.Count > 0 Then
                MergeDataTable.Merge(DtSum4)
            End If

            If DtSum5.Rows.Count > 0 Then
                MergeDataTable.Merge(DtSum5)
            End If
            If DtSum6.Rows.Count > 0 Then
                MergeDataTable.Merge(DtSum6)
            End If

            If DtSum7.Rows.Count > 0 Then
                MergeDataTable.Merge(DtSum7)
            End If

            If DtSum8.Rows.Count > 0 Then
                MergeDataTable.Merge(DtSum8)
            End If
            If DtSum9.Rows.Count > 0 Then
                MergeDataTable.Merge(DtSum9)
            End If

            DataGridView10.DataSource = MergeDataTable
            Cbo_LoadTab.Items.Add("CharStrata-All")

        Catch ex As Exception

        End Try


        Try
            Char1_cDs.Tables.Add(DtSum1.Copy)

            Char2_cDs.Tables.Add(DtSum2.Copy)

            Char3_cDs.Tables.Add(DtSum3.Copy)

            Char4_cDs.Tables.Add(DtSum4.Copy)

            Char5_cDs.Tables.Add(DtSum5.Copy)
            Char6_cDs.Tables.Add(DtSum6.Copy)

            Char7_cDs.Tables.Add(DtSum7.Copy)

            Char8_cDs.Tables.Add(DtSum8.Copy)
            Char9_cDs.Tables.Add(DtSum9.Copy)

            CharA_cDs.Tables.Add(MergeDataTable.Copy)

        Catch ex As Exception

        End Try

        If CharStatistics = "True" Then
            StatisticsTab()
            Cbo_LoadTab.Items.Add("Statistics")
        End If

        Try
            If CharStatistics = "False" Then
                TabControl1.TabPages.RemoveAt(10)
            End If
        Catch ex As Exception

        End Try

        Try
            If (DataGridView10.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(9)
            End If
        Catch ex As Exception

        End Try
        Try
            If (DataGridView9.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(8)
            End If
        Catch ex As Exception

        End Try
        Try
            If (DataGridView8.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(7)
            End If
        Catch ex As Exception

        End Try
        Try
            If (DataGridView7.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(6)
            End If
        Catch ex As Exception

        End Try
        Try
            If (DataGridView6.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(5)
            End If
        Catch ex As Exception

        End Try
        Try
            If (DataGridView5.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(4)
            End If
        Catch ex As Exception

        End Try
        Try
            If (DataGridView4.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(3)
            End If
        Catch ex As Exception

        End Try
        Try
            If (DataGridView3.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(2)
            End If
        Catch ex As Exception

        End Try
        Try
            If (DataGridView2.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception

        End Try
        Try
            If (DataGridView1.Rows.Count = 0) Then
                TabControl1.TabPages.RemoveAt(0)
            End If
        Catch ex As Exception

        End Try

        UpDateMyStatus()
        Cbo_LoadTab.SelectedIndex = 0
        For Each column As Object In DataGridView1.Columns

            Select Case CType(column, DataGridViewColumn).ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    column.tag = "S"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

                    column.tag = "c"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim cntNo As String = Nothing
                    cntNo = column.ToString
                    If cntNo.Contains("Count") Then
                    Else

                        column.DefaultCellStyle.Format = "N2"

                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    column.tag = "D"
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight


            End Select
        Next

        For Each column As Object In DataGridView2.Columns
            With column
                Select Case CType(column, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        column.tag = "S"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

                        column.tag = "c"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim cntNo1 As String = Nothing
                        cntNo1 = column.ToString
                        If cntNo1.Contains("Count") Then
                        Else
                            column.DefaultCellStyle.Format = "N2"

                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        column.tag = "D"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                End Select
            End With
        Next
        For Each column As Object In DataGridView3.Columns
            With column
                Select Case CType(column, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        column.tag = "S"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

                        column.tag = "c"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim cntNo2 As String = Nothing
                        cntNo2 = column.ToString
                        If cntNo2.Contains("Count") Then
                        Else
                            column.DefaultCellStyle.Format = "N2"

                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        column.tag = "D"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                End Select
            End With
        Next
        For Each column As Object In DataGridView4.Columns
            With column
                Select Case CType(column, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        column.tag = "S"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

                        column.tag = "c"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim cntNo3 As String = Nothing
                        cntNo3 = column.ToString
                        If cntNo3.Contains("Count") Then
                        Else
                            column.DefaultCellStyle.Format = "N2"

                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        column.tag = "D"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                End Select
            End With
        Next
        For Each column As Object In DataGridView5.Columns
            With column
                Select Case CType(column, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        column.tag = "S"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

                        column.tag = "c"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim cntNo5 As String = Nothing
                        cntNo5 = column.ToString
                        If cntNo5.Contains("Count") Then
                        Else
                            column.DefaultCellStyle.Format = "N2"

                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        column.tag = "D"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                End Select
            End With
        Next

        For Each column As Object In DataGridView6.Columns
            With column
                Select Case CType(column, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        column.tag = "S"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

                        column.tag = "c"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim cntNo6 As String = Nothing
                        cntNo6 = column.ToString
                        If cntNo6.Contains("Count") Then
                        Else
                            column.DefaultCellStyle.Format = "N2"

                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        column.tag = "D"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                End Select
            End With
        Next
        For Each column As Object In DataGridView7.Columns
            With column
                Select Case CType(column, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        column.tag = "S"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

                        column.tag = "c"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim cntNo7 As String = Nothing
                        cntNo7 = column.ToString
                        If cntNo7.Contains("Count") Then
                        Else
                            column.DefaultCellStyle.Format = "N2"

                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        column.tag = "D"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                End Select
            End With
        Next

        For Each column As Object In DataGridView8.Columns
            With column
                Select Case CType(column, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        column.tag = "S"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

                        column.tag = "c"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim cntNo8 As String = Nothing
                        cntNo8 = column.ToString
                        If cntNo8.Contains("Count") Then
                        Else
                            column.DefaultCellStyle.Format = "N2"

                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        column.tag = "D"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                End Select
            End With
        Next
        For Each column As Object In DataGridView9.Columns
            With column
                Select Case CType(column, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        column.tag = "S"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

                        column.tag = "c"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim cntNo9 As String = Nothing
                        cntNo9 = column.ToString
                        If cntNo9.Contains("Count") Then
                        Else
                            column.DefaultCellStyle.Format = "N2"

                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        column.tag = "D"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                End Select
            End With
        Next

        For Each column As Object In DataGridView10.Columns
            With column
                Select Case CType(column, DataGridViewColumn).ValueType.FullName
                    Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                        column.tag = "S"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"

                        column.tag = "c"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                        Dim cntNo10 As String = Nothing
                        cntNo10 = column.ToString
                        If cntNo10.Contains("Count") Then
                        Else
                            column.DefaultCellStyle.Format = "N2"

                        End If
                    Case "D", "System.DateTime", "System.TimeSpan"
                        column.tag = "D"
                        column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                End Select
            End With
        Next

        Try
            If DataGridView1.Columns.Count > 0 Then DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView2.Columns.Count > 0 Then DataGridView2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView3.Columns.Count > 0 Then DataGridView3.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView4.Columns.Count > 0 Then DataGridView4.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView5.Columns.Count > 0 Then DataGridView5.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView6.Columns.Count > 0 Then DataGridView6.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView7.Columns.Count > 0 Then DataGridView7.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView8.Columns.Count > 0 Then DataGridView8.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView9.Columns.Count > 0 Then DataGridView9.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView10.Columns.Count > 0 Then DataGridView10.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView1.Columns.Count > 1 Then DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView2.Columns.Count > 1 Then DataGridView2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView3.Columns.Count > 1 Then DataGridView3.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView4.Columns.Count > 1 Then DataGridView4.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView5.Columns.Count > 1 Then DataGridView5.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView6.Columns.Count > 1 Then DataGridView6.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView7.Columns.Count > 1 Then DataGridView7.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView8.Columns.Count > 1 Then DataGridView8.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView9.Columns.Count > 1 Then DataGridView9.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If DataGridView10.Columns.Count > 1 Then DataGridView10.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        Catch ex As Exception

        End Try

        If DisplayType Is Nothing Then

            DataGridView1.Cursor = Cursors.Default
            DataGridView2.Cursor = Cursors.Default
            DataGridView3.Cursor = Cursors.Default
            DataGridView4.Cursor = Cursors.Default
            DataGridView5.Cursor = Cursors.Default
            DataGridView6.Cursor = Cursors.Default
            DataGridView7.Cursor = Cursors.Default
            DataGridView8.Cursor = Cursors.Default
            DataGridView9.Cursor = Cursors.Default
            DataGridView10.Cursor = Cursors.Default

        ElseIf DisplayType = "Details" Then

            DataGridView1.Cursor = Cursors.Default
            DataGridView2.Cursor = Cursors.Default
            DataGridView3.Cursor = Cursors.Default
            DataGridView4.Cursor = Cursors.Default
            DataGridView5.Cursor = Cursors.Default
            DataGridView6.Cursor = Cursors.Default
            DataGridView7.Cursor = Cursors.Default
            DataGridView8.Cursor = Cursors.Default
            DataGridView9.Cursor = Cursors.Default
            DataGridView10.Cursor = Cursors.Default

        Else
            DataGridView1.Cursor = Cursors.Hand
            DataGridView2.Cursor = Cursors.Hand
            DataGridView3.Cursor = Cursors.Hand
            DataGridView4.Cursor = Cursors.Hand
            DataGridView5.Cursor = Cursors.Hand
            DataGridView6.Cursor = Cursors.Hand
            DataGridView7.Cursor = Cursors.Hand
            DataGridView8.Cursor = Cursors.Hand
            DataGridView9.Cursor = Cursors.Hand
            DataGridView10.Cursor = Cursors.Hand


        End If

        Me.BringToFront()
    End Sub


End Class

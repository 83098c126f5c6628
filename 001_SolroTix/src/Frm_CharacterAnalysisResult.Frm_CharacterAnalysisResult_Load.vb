' Fills the character-analysis result form when it loads. Rows of one table are split into nine
' strata by the first character of a chosen field: a–c, d–f, g–i, j–l, m–o, p–r, s–u, v–x and y–z,
' in either case. Each stratum is queried through OLE DB and shown in its own grid, and the nine
' results are then merged into a tenth grid. The query shape, the data source and which tabs stay
' visible all come from shared state not declared in this method: the field lists, the group-by
' and filter text, the table name, the tool name GFName, and the statistics and display flags.
' Each stratum runs inside its own Try, so a failure only leaves that stratum empty and the load
' carries on. Option Compare Text makes every string = and Select Case in this file
' case-insensitive.
Option Compare Text
Imports System.Data.DataTable
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Class Frm_CharacterAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "Character Analysis Result Form Load"

    ''' <summary>
    ''' Runs as the form's Load handler, and the order of its steps matters. All ten grids are bound
    ''' before tab pages are removed by their row counts. The nine dt tables must be filled before
    ''' they are merged and copied. Most steps swallow their own exceptions, so a failed query
    ''' usually shows up only as a missing tab or combo entry. StatisticsTab, UpDateMyStatus and the
    ''' column passes run outside any Try, so an exception from them does stop the method.
    ''' </summary>
    Public Sub Frm_CharacterAnalysisResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Try

            ' '--None--' is added first so that it sits at index 0. The stratum names added later
            ' follow it, and the SelectedIndex = 0 near the end selects it.
            Cbo_LoadTab.Items.Add("--None--")

        Catch ex As Exception

        End Try

        ' In Visual Basic, comparing a String to Nothing with = also matches an empty string, so
        ' an empty gReGroupBy counts as ungrouped too. Ungrouped, the extract button is hidden and
        ' the last tab page is dropped before any other page is removed.
        If gReGroupBy = Nothing Then
            Btn_Extract.Visible = False
            Me.TabControl1.TabPages.RemoveAt(TabControl1.TabPages.Count - 1)
        Else
            Btn_Extract.Visible = True
        End If

        ' str collects the bracketed display columns for the ungrouped queries. It stays Nothing
        ' until the loop adds to it.
        Dim str As String = Nothing
        Dim i As Integer
        ' MergeDataTable is a field outside this method. It is replaced on every load, so rows
        ' from an earlier load are not carried over into the merged grid.
        MergeDataSet = New DataSet
        MergeDataTable = New DataTable
        ' dt to dt8 hold the results of strata 1 to 9. They start as empty tables so that the
        ' merge and copy steps further down still run, with zero rows, for a stratum whose query
        ' failed or was skipped.
        Dim dt As DataTable = New DataTable
        Dim dt1 As DataTable = New DataTable
        Dim dt2 As DataTable = New DataTable
        Dim dt3 As DataTable = New DataTable
        Dim dt4 As DataTable = New DataTable
        Dim dt5 As DataTable = New DataTable
        Dim dt6 As DataTable = New DataTable
        Dim dt7 As DataTable = New DataTable
        Dim dt8 As DataTable = New DataTable

        Try
            ' Each selected field is wrapped in brackets and followed by a comma; for example,
            ' Name and Amount give '[Name],[Amount],'. If gRESelFld_ToDis is empty, str stays
            ' Nothing, TrimEnd then throws, and the empty Catch leaves str as Nothing.
            For i = 0 To gRESelFld_ToDis.Count - 1
                str = str & "[" & gRESelFld_ToDis(i).ToString & "],"
            Next

            ' TrimEnd removes every trailing comma, so '[Name],[Amount],' becomes
            ' '[Name],[Amount]'. The one-character string is converted to the Char that TrimEnd
            ' takes.
            str = str.TrimEnd(",")

        Catch ex As Exception

        End Try

        ' Everything for stratum 1 sits in this Try. The empty Catch turns any error into an empty
        ' stratum, whether it is a bad field name in the SQL, a missing file or a provider that is
        ' not installed.
        Try
            Dim sqlstring As String = Nothing
            Dim sqlstring01 As String = Nothing

            Dim sqlprm As OleDbParameter() = Nothing

            ' When Svr_sCAAT_Active is True, nothing in this block runs. The grid stays unbound,
            ' dt keeps its empty table, and no CharStrata-1 entry is added. Each of the nine
            ' strata tests the same flag, so with it set the form ends up with only the merged and
            ' statistics entries.
            If Svr_sCAAT_Active = False Then

                ' Ungrouped, the query returns the fields in str for rows whose first field starts
                ' with a, b or c in either case, sorted by that field. Grouped, it returns one row
                ' for each distinct pair of gReGroupBy and gReFirstFld, together with the count
                ' and sum of gReSecFld. A row whose first field starts with a digit or any
                ' character outside a–z, or is null, matches none of the nine strata and appears
                ' in no grid.
                If gReGroupBy = Nothing Then
                    ' Replace turns the first uppercase "WHERE" in gReActualcond into " and ", which
                    ' ANDs the user's filter onto the letter filter. gReActualcond must therefore
                    ' be empty or start with "WHERE". Replace uses a binary compare by default, so
                    ' a lowercase "where" is left as is.
                    sqlstring = "Select " & str & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='a' or left(" & gReFirstFld & ",1)='A') Or (left(" & gReFirstFld & ",1)='b' or left(" & gReFirstFld & ",1)='B') Or (left(" & gReFirstFld & ",1)='c' or left(" & gReFirstFld & ",1)='C')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc"
                Else
                    ' The aliases strip the brackets from gReSecFld and add a prefix, so [Amount]
                    ' gives the columns [Count_Amount] and [Sum_Amount]. The word Count in the
                    ' first alias is what keeps that column out of the N2 format applied further
                    ' down. The Group By lists both fields, so each distinct first-field value
                    ' gets its own row within each group.
                    sqlstring = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] " & "from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='a' or left(" & gReFirstFld & ",1)='A') Or (left(" & gReFirstFld & ",1)='b' or left(" & gReFirstFld & ",1)='B') Or (left(" & gReFirstFld & ",1)='c' or left(" & gReFirstFld & ",1)='C')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If


                ' Ds is shared by all nine strata and is replaced here before the query runs. Ds1
                ' is a separate field that receives its own copy of stratum 1's rows, filled by
                ' the second run of the query.
                Ds = New DataSet
                Ds1 = New DataSet
                Dim cmd As OleDbCommand = Nothing, adp As OleDbDataAdapter = Nothing
                Dim cn As OleDbConnection
                ' The data source depends on GFName. The four tool names tested here read the
                ' Excel workbook at path s with HDR=YES, so the first sheet row supplies the
                ' column names. Otherwise, the demo flag or one of the seven names in the nested
                ' test selects a fixed local Access database file. Any other name reads the
                ' workbook at ImportedExcelSheetPath. The same three-way choice is repeated in
                ' every stratum.
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                Else
                    If gREeCAATDemo = True Then
                        ' The demo flag takes priority over GFName for every tool outside the four
                        ' workbook tools above, so in demo mode those other tools always read the
                        ' local database.
                        cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                        Else
                            ' Both workbook branches use the ACE 12.0 provider with Excel 12.0
                            ' extended properties. tabname is placed in brackets after FROM, so it
                            ' must name a sheet or table inside whichever file was chosen.
                            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & ImportedExcelSheetPath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                ' Open is outside the inner Try. If it throws, the Finally never runs, the outer
                ' Catch swallows the error, and this stratum gets no grid data and no combo entry,
                ' and dt stays empty.
                cn.Open()
                Try
                    cmd = New OleDbCommand()
                    cmd.Connection = cn
                    cmd.CommandText = sqlstring
                    ' DbDataAdapter.Fill opens and closes the connection itself only when it finds
                    ' it closed. cn is already open here, so both Fill calls use it and leave it
                    ' open for the Finally to close.
                    adp = New OleDbDataAdapter(sqlstring, cn)
                    ' The same query runs once for each Fill. Ds feeds the grid and dt; Ds1 gets its
                    ' own rows.
                    adp.Fill(Ds)
                    adp.Fill(Ds1)
                    cmd.Cancel()
                Finally
                    ' The connection is closed at the end of each stratum, also when the query fails,
                    ' and the next stratum opens a new one.
                    cn.Close()
                End Try

                ' The grid is bound to the table that Fill created in Ds. dt below refers to that
                ' same table object, not a copy, so the grid and dt share rows from here on.
                DataGridView1.DataSource = Ds.Tables(0)

                dt = Ds.Tables(0)
                ' The combo entry is added only after the query and the binding have succeeded. A
                ' stratum that failed therefore has no entry, and the position of each later entry
                ' depends on how many earlier strata succeeded.
                Cbo_LoadTab.Items.Add("CharStrata-1")

            End If
        Catch ex As Exception

        End Try
        ' Stratum 2 repeats the steps of stratum 1 in its own Try, so a failure here does not
        ' affect stratum 1 or the strata after it.
        Try
            Dim sqlstring As String = Nothing
            Dim sqlstring01 As String = Nothing

            Dim sqlprm As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                ' Stratum 2 covers first characters d, e and f in either case. The rest of the
                ' block matches stratum 1, using Ds2, DataGridView2, the CharStrata-2 entry and
                ' dt1.
                If gReGroupBy = Nothing Then
                    sqlstring = "Select " & str & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='d' or left(" & gReFirstFld & ",1)='D') Or (left(" & gReFirstFld & ",1)='e' or left(" & gReFirstFld & ",1)='E') Or (left(" & gReFirstFld & ",1)='f' or left(" & gReFirstFld & ",1)='F')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc"
                Else
                    sqlstring = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] " & "from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='d' or left(" & gReFirstFld & ",1)='D') Or (left(" & gReFirstFld & ",1)='e' or left(" & gReFirstFld & ",1)='E') Or (left(" & gReFirstFld & ",1)='f' or left(" & gReFirstFld & ",1)='F'))  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

                ' Replacing Ds does not disturb stratum 1: its dataset stays reachable through
                ' DataGridView1's binding and dt.
                Ds = New DataSet
                ' Ds2 receives its own copy of stratum 2's rows from the second Fill, kept apart
                ' from the table that DataGridView2 shows.
                Ds2 = New DataSet
                Dim cmd As OleDbCommand = Nothing, adp As OleDbDataAdapter = Nothing
                Dim cn As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                Else
                    If gREeCAATDemo = True Then
                        cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                        Else
                            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & ImportedExcelSheetPath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                ' As in stratum 1, an exception from Open skips the whole stratum and leaves dt1
                ' as an empty table.
                cn.Open()
                Try
                    cmd = New OleDbCommand()
                    cmd.Connection = cn
                    cmd.CommandText = sqlstring
                    adp = New OleDbDataAdapter(sqlstring, cn)
                    adp.Fill(Ds)
                    adp.Fill(Ds2)
                    cmd.Cancel()
                Finally
                    cn.Close()
                End Try

                DataGridView2.DataSource = Ds.Tables(0)

                ' Here the combo entry is added before dt1 is set. Both steps follow the binding,
                ' so the swapped order changes nothing.
                Cbo_LoadTab.Items.Add("CharStrata-2")

                dt1 = Ds.Tables(0)

            End If
        Catch ex As Exception

        End Try
        ' Stratum 3 repeats the same steps in its own Try, with Ds3, DataGridView3, the
        ' CharStrata-3 entry and dt2.
        Try
            Dim sqlstring As String = Nothing
            Dim sqlstring01 As String = Nothing

            Dim sqlprm As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                ' Stratum 3 covers first characters g, h and i in either case.
                If gReGroupBy = Nothing Then
                    sqlstring = "Select " & str & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='g' or left(" & gReFirstFld & ",1)='G') Or (left(" & gReFirstFld & ",1)='h' or left(" & gReFirstFld & ",1)='H') Or (left(" & gReFirstFld & ",1)='i' or left(" & gReFirstFld & ",1)='I')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc"
                Else
                    ' The extra " " before the filter only adds whitespace; the grouped SQL means
                    ' the same as in the other strata.
                    sqlstring = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] " & "from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='g' or left(" & gReFirstFld & ",1)='G') Or (left(" & gReFirstFld & ",1)='h' or left(" & gReFirstFld & ",1)='H') Or (left(" & gReFirstFld & ",1)='i' or left(" & gReFirstFld & ",1)='I')) " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

                Ds = New DataSet
                Ds3 = New DataSet
                Dim cmd As OleDbCommand = Nothing, adp As OleDbDataAdapter = Nothing
                Dim cn As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                Else
                    If gREeCAATDemo = True Then
                        cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                        Else
                            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & ImportedExcelSheetPath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                ' A connection that cannot be opened, for example because the chosen file is
                ' missing, leaves stratum 3 empty while the remaining strata still try their own
                ' connections.
                cn.Open()
                Try
                    cmd = New OleDbCommand()
                    cmd.Connection = cn
                    cmd.CommandText = sqlstring
                    adp = New OleDbDataAdapter(sqlstring, cn)
                    adp.Fill(Ds)
                    adp.Fill(Ds3)
                    cmd.Cancel()
                Finally
                    cn.Close()
                End Try

                DataGridView3.DataSource = Ds.Tables(0)

                Cbo_LoadTab.Items.Add("CharStrata-3")


                ' dt2 refers to stratum 3's table; it is what the merge and the Char3_cDs copy
                ' read further down.
                dt2 = Ds.Tables(0)


            End If
        Catch ex As Exception

        End Try
        ' Stratum 4 repeats the same steps in its own Try, with Ds4, DataGridView4, the
        ' CharStrata-4 entry and dt3.
        Try

            Dim sqlstring As String = Nothing
            Dim sqlstring01 As String = Nothing

            Dim sqlprm As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                ' Stratum 4 covers first characters j, k and l in either case.
                If gReGroupBy = Nothing Then
                    sqlstring = "Select " & str & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='j' or left(" & gReFirstFld & ",1)='J') Or (left(" & gReFirstFld & ",1)='k' or left(" & gReFirstFld & ",1)='K') Or (left(" & gReFirstFld & ",1)='l' or left(" & gReFirstFld & ",1)='L')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc"
                Else
                    sqlstring = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] " & "from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='j' or left(" & gReFirstFld & ",1)='J') Or (left(" & gReFirstFld & ",1)='k' or left(" & gReFirstFld & ",1)='K') Or (left(" & gReFirstFld & ",1)='l' or left(" & gReFirstFld & ",1)='L'))  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

                Ds = New DataSet
                Ds4 = New DataSet
                Dim cmd As OleDbCommand = Nothing, adp As OleDbDataAdapter = Nothing
                Dim cn As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                Else
                    If gREeCAATDemo = True Then
                        cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                        Else
                            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & ImportedExcelSheetPath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                cn.Open()
                Try
                    cmd = New OleDbCommand()
                    cmd.Connection = cn
                    cmd.CommandText = sqlstring
                    adp = New OleDbDataAdapter(sqlstring, cn)
                    ' Ds4 is filled by the second run of the same query, so it can differ from the
                    ' grid's rows only if the data changes between the two runs.
                    adp.Fill(Ds)
                    adp.Fill(Ds4)
                    cmd.Cancel()
                Finally
                    cn.Close()
                End Try

                DataGridView4.DataSource = Ds.Tables(0)

                Cbo_LoadTab.Items.Add("CharStrata-4")


                ' dt3 refers to stratum 4's table and feeds the merge and the Char4_cDs copy.
                dt3 = Ds.Tables(0)


            End If
        Catch ex As Exception

        End Try
        ' Stratum 5 repeats the same steps in its own Try, with Ds5, DataGridView5, the
        ' CharStrata-5 entry and dt4.
        Try
            Dim sqlstring As String = Nothing
            Dim sqlstring01 As String = Nothing

            Dim sqlprm As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                ' Stratum 5 covers first characters m, n and o in either case.
                If gReGroupBy = Nothing Then
                    sqlstring = "Select " & str & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='m' or left(" & gReFirstFld & ",1)='M') Or (left(" & gReFirstFld & ",1)='n' or left(" & gReFirstFld & ",1)='N') Or (left(" & gReFirstFld & ",1)='o' or left(" & gReFirstFld & ",1)='O')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc"
                Else
                    sqlstring = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] " & "from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='m' or left(" & gReFirstFld & ",1)='M') Or (left(" & gReFirstFld & ",1)='n' or left(" & gReFirstFld & ",1)='N') Or (left(" & gReFirstFld & ",1)='o' or left(" & gReFirstFld & ",1)='O'))  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

                Ds = New DataSet
                Ds5 = New DataSet
                Dim cmd As OleDbCommand = Nothing, adp As OleDbDataAdapter = Nothing
                Dim cn As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                Else
                    If gREeCAATDemo = True Then
                        cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                        Else
                            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & ImportedExcelSheetPath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                cn.Open()
                Try
                    cmd = New OleDbCommand()
                    cmd.Connection = cn
                    cmd.CommandText = sqlstring
                    adp = New OleDbDataAdapter(sqlstring, cn)
                    adp.Fill(Ds)
                    adp.Fill(Ds5)
                    cmd.Cancel()
                Finally
                    cn.Close()
                End Try

                DataGridView5.DataSource = Ds.Tables(0)

                Cbo_LoadTab.Items.Add("CharStrata-5")


                ' dt4 refers to stratum 5's table and feeds the merge and the Char5_cDs copy.
                dt4 = Ds.Tables(0)


            End If
        Catch ex As Exception

        End Try
        ' Stratum 6 repeats the same steps in its own Try, with Ds6, DataGridView6, the
        ' CharStrata-6 entry and dt5.
        Try
            Dim sqlstring As String = Nothing
            Dim sqlstring01 As String = Nothing

            Dim sqlprm As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                ' Stratum 6 covers first characters p, q and r in either case.
                If gReGroupBy = Nothing Then
                    sqlstring = "Select " & str & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='p' or left(" & gReFirstFld & ",1)='P') Or (left(" & gReFirstFld & ",1)='q' or left(" & gReFirstFld & ",1)='Q') Or (left(" & gReFirstFld & ",1)='r' or left(" & gReFirstFld & ",1)='R')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc"
                Else
                    sqlstring = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] " & "from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='p' or left(" & gReFirstFld & ",1)='P') Or (left(" & gReFirstFld & ",1)='q' or left(" & gReFirstFld & ",1)='Q') Or (left(" & gReFirstFld & ",1)='r' or left(" & gReFirstFld & ",1)='R'))  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

                Ds = New DataSet
                Ds6 = New DataSet
                Dim cmd As OleDbCommand = Nothing, adp As OleDbDataAdapter = Nothing
                Dim cn As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                Else
                    If gREeCAATDemo = True Then
                        cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                        Else
                            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & ImportedExcelSheetPath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                cn.Open()
                Try
                    cmd = New OleDbCommand()
                    cmd.Connection = cn
                    cmd.CommandText = sqlstring
                    adp = New OleDbDataAdapter(sqlstring, cn)
                    adp.Fill(Ds)
                    adp.Fill(Ds6)
                    cmd.Cancel()
                Finally
                    cn.Close()
                End Try

                DataGridView6.DataSource = Ds.Tables(0)

                Cbo_LoadTab.Items.Add("CharStrata-6")


                ' dt5 refers to stratum 6's table and feeds the merge and the Char6_cDs copy.
                dt5 = Ds.Tables(0)


            End If
        Catch ex As Exception

        End Try
        ' Stratum 7 repeats the same steps in its own Try, with Ds7, DataGridView7, the
        ' CharStrata-7 entry and dt6.
        Try
            Dim sqlstring As String = Nothing
            Dim sqlstring01 As String = Nothing

            Dim sqlprm As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                ' Stratum 7 covers first characters s, t and u in either case.
                If gReGroupBy = Nothing Then
                    sqlstring = "Select " & str & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='s' or left(" & gReFirstFld & ",1)='S') Or (left(" & gReFirstFld & ",1)='t' or left(" & gReFirstFld & ",1)='T') Or (left(" & gReFirstFld & ",1)='u' or left(" & gReFirstFld & ",1)='U')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc"
                Else
                    sqlstring = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] " & "from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='s' or left(" & gReFirstFld & ",1)='S') Or (left(" & gReFirstFld & ",1)='t' or left(" & gReFirstFld & ",1)='T') Or (left(" & gReFirstFld & ",1)='u' or left(" & gReFirstFld & ",1)='U')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

                Ds = New DataSet
                Ds7 = New DataSet
                Dim cmd As OleDbCommand = Nothing, adp As OleDbDataAdapter = Nothing
                Dim cn As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                Else
                    If gREeCAATDemo = True Then
                        cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                        Else
                            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & ImportedExcelSheetPath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                cn.Open()
                Try
                    cmd = New OleDbCommand()
                    cmd.Connection = cn
                    cmd.CommandText = sqlstring
                    adp = New OleDbDataAdapter(sqlstring, cn)
                    adp.Fill(Ds)
                    adp.Fill(Ds7)
                    cmd.Cancel()
                Finally
                    cn.Close()
                End Try

                DataGridView7.DataSource = Ds.Tables(0)

                Cbo_LoadTab.Items.Add("CharStrata-7")


                ' dt6 refers to stratum 7's table and feeds the merge and the Char7_cDs copy.
                dt6 = Ds.Tables(0)


            End If
        Catch ex As Exception

        End Try
        ' Stratum 8 repeats the same steps in its own Try, with Ds8, DataGridView8, the
        ' CharStrata-8 entry and dt7.
        Try
            Dim sqlstring As String = Nothing
            Dim sqlstring01 As String = Nothing

            Dim sqlprm As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then

                ' Stratum 8 covers first characters v, w and x in either case.
                If gReGroupBy = Nothing Then
                    sqlstring = "Select " & str & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='v' or left(" & gReFirstFld & ",1)='V') Or (left(" & gReFirstFld & ",1)='w' or left(" & gReFirstFld & ",1)='W') Or (left(" & gReFirstFld & ",1)='x' or left(" & gReFirstFld & ",1)='X')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc"
                Else
                    sqlstring = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] " & "from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='v' or left(" & gReFirstFld & ",1)='V') Or (left(" & gReFirstFld & ",1)='w' or left(" & gReFirstFld & ",1)='W') Or (left(" & gReFirstFld & ",1)='x' or left(" & gReFirstFld & ",1)='X'))  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

                Ds = New DataSet
                Ds8 = New DataSet
                Dim cmd As OleDbCommand = Nothing, adp As OleDbDataAdapter = Nothing
                Dim cn As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                Else
                    If gREeCAATDemo = True Then
                        cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                        Else
                            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & ImportedExcelSheetPath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                cn.Open()
                Try
                    cmd = New OleDbCommand()
                    cmd.Connection = cn
                    cmd.CommandText = sqlstring
                    adp = New OleDbDataAdapter(sqlstring, cn)
                    adp.Fill(Ds)
                    adp.Fill(Ds8)
                    cmd.Cancel()
                Finally
                    cn.Close()
                End Try

                DataGridView8.DataSource = Ds.Tables(0)

                Cbo_LoadTab.Items.Add("CharStrata-8")


                ' dt7 refers to stratum 8's table and feeds the merge and the Char8_cDs copy.
                dt7 = Ds.Tables(0)


            End If
        Catch ex As Exception

        End Try
        ' Stratum 9 repeats the same steps in its own Try, with Ds9, DataGridView9, the
        ' CharStrata-9 entry and dt8.
        Try
            Dim sqlstring As String = Nothing
            Dim sqlstring01 As String = Nothing

            Dim sqlprm As OleDbParameter() = Nothing

            If Svr_sCAAT_Active = False Then


                ' The ninth stratum covers only y and z, which completes a to z. Its filter
                ' therefore has two letter tests where the other strata have three.
                If gReGroupBy = Nothing Then
                    sqlstring = "Select " & str & " from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='y' or left(" & gReFirstFld & ",1)='Y') Or (left(" & gReFirstFld & ",1)='z' or left(" & gReFirstFld & ",1)='Z')) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & " Asc"
                Else
                    sqlstring = "Select " & gReGroupBy & "," & gReFirstFld & ", Count(" & gReSecFld & ") as [Count_" & gReSecFld.Replace("[", "").Replace("]", "") & "],Sum(" & gReSecFld & ") as [Sum_" & gReSecFld.Replace("[", "").Replace("]", "") & "] " & "from [" & tabname & "] WHERE ((left(" & gReFirstFld & ",1)='y' or left(" & gReFirstFld & ",1)='Y') Or (left(" & gReFirstFld & ",1)='z' or left(" & gReFirstFld & ",1)='Z'))  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By " & gReGroupBy & "," & gReFirstFld & " Order By " & gReFirstFld & " Asc"
                End If

                Ds = New DataSet
                Ds9 = New DataSet
                Dim cmd As OleDbCommand = Nothing, adp As OleDbDataAdapter = Nothing
                Dim cn As OleDbConnection
                If GFName = "JoinSheets" Or GFName = "RelationShipBuilder" Or GFName = "AuthenticationCheck" Or GFName = "GSTR2Matching" Then
                    cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;""")

                Else
                    If gREeCAATDemo = True Then
                        cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")
                    Else
                        If GFName = "NumGaps" Or GFName = "DateGaps" Or GFName = "Periodicity" Or GFName = "CharGaps" Or GFName = "DateDifference" Or GFName = "CompareFiles" Or GFName = "Consolidate Report" Then
                            cn = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\ProgramData\PRISAREX\eCAAT\Prisarex.mdb;Jet OLEDB:Database Password=;")

                        Else
                            cn = New OleDbConnection("Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & ImportedExcelSheetPath & ";Extended Properties=""Excel 12.0;HDR=YES;""")
                        End If
                    End If
                End If
                cn.Open()
                Try
                    cmd = New OleDbCommand()
                    cmd.Connection = cn
                    cmd.CommandText = sqlstring
                    adp = New OleDbDataAdapter(sqlstring, cn)
                    adp.Fill(Ds)
                    adp.Fill(Ds9)
                    cmd.Cancel()
                Finally
                    cn.Close()
                End Try
                DataGridView9.DataSource = Ds.Tables(0)

                Cbo_LoadTab.Items.Add("CharStrata-9")


                ' dt8 refers to stratum 9's table and feeds the merge and the Char9_cDs copy.
                ' After this block, Ds holds the dataset of the last stratum that reached its
                ' query.
                dt8 = Ds.Tables(0)


            End If
        Catch ex As Exception

        End Try
        Try
            ' MergeDataTable was already replaced with a new table at the start of the load, so
            ' Clear has no rows to remove here.
            MergeDataTable.Clear()
            ' Empty strata are skipped. Fill as used here sets no primary key, so each Merge
            ' appends the incoming rows and adds any columns the target lacks. The first Merge
            ' therefore gives MergeDataTable its columns, and later ones add rows. Rows arrive in
            ' stratum order, a–c first, and each stratum is already sorted by the first field, so
            ' the combined view runs from a to z.
            If dt.Rows.Count > 0 Then
                MergeDataTable.Merge(dt)
            End If
            If dt1.Rows.Count > 0 Then
                MergeDataTable.Merge(dt1)
            End If
            If dt2.Rows.Count > 0 Then
                MergeDataTable.Merge(dt2)
            End If
            If dt3.Rows.Count > 0 Then
                MergeDataTable.Merge(dt3)
            End If
            If dt4.Rows.Count > 0 Then
                MergeDataTable.Merge(dt4)
            End If
            If dt5.Rows.Count > 0 Then
                MergeDataTable.Merge(dt5)
            End If
            If dt6.Rows.Count > 0 Then
                MergeDataTable.Merge(dt6)
            End If
            If dt7.Rows.Count > 0 Then
                MergeDataTable.Merge(dt7)
            End If
            If dt8.Rows.Count > 0 Then
                MergeDataTable.Merge(dt8)
            End If


            ' DataGridView10 shows all strata together. It is bound to MergeDataTable itself,
            ' which is the table the copy step below duplicates.
            DataGridView10.DataSource = MergeDataTable

            ' CharStrata-All is added whenever the merge block does not throw, even when every
            ' stratum was empty and the merged table has no rows or columns.
            Cbo_LoadTab.Items.Add("CharStrata-All")

        Catch ex As Exception

        End Try

        Try
            ' Each result is added to its own dataset as a copy, because a DataTable can belong to
            ' only one DataSet and dt through dt8 already belong to the datasets they were filled
            ' into; adding them directly would throw. For a failed stratum, the copy is of the
            ' empty placeholder table. All ten Adds share one Try, so an exception on one skips
            ' every Add after it.
            Char1_cDs.Tables.Add(dt.Copy)
            Char2_cDs.Tables.Add(dt1.Copy)
            Char3_cDs.Tables.Add(dt2.Copy)
            Char4_cDs.Tables.Add(dt3.Copy)
            Char5_cDs.Tables.Add(dt4.Copy)
            Char6_cDs.Tables.Add(dt5.Copy)
            Char7_cDs.Tables.Add(dt6.Copy)
            Char8_cDs.Tables.Add(dt7.Copy)
            Char9_cDs.Tables.Add(dt8.Copy)
            ' CharA_cDs receives a copy of the merged rows of all strata, taken after empty strata
            ' were left out of the merge.
            CharA_cDs.Tables.Add(MergeDataTable.Copy)
        Catch ex As Exception

        End Try

        ' CharStatistics is a string flag compared as text. 'True' in any case builds the
        ' statistics tab and lists it in the combo, 'False' removes page 10 below, and any other
        ' value does neither. StatisticsTab runs outside a Try, so an exception from it ends the
        ' load here.
        If CharStatistics = "True" Then
            StatisticsTab()
            Cbo_LoadTab.Items.Add("Statistics")
        End If
        Try
            If CharStatistics = "False" Then
                ' Pages are removed from index 10 down to 0. Each removal shifts only pages above
                ' the removed index, and those have already been checked. Each removal has its own
                ' Try, so an index that no longer exists is skipped quietly, for example when
                ' earlier removals left fewer pages.
                Me.TabControl1.TabPages.RemoveAt(10)
            End If
        Catch ex As Exception

        End Try
        Try
            If DataGridView10.Rows.Count = 0 Then
                ' Page 9 is removed when the merged grid has no rows. The test reads the grid, not
                ' MergeDataTable.
                Me.TabControl1.TabPages.RemoveAt(9)
            End If
        Catch ex As Exception

        End Try
        Try
            ' Page 8 goes when the y–z grid is empty, and page 7 next when the v–x grid is empty.
            If DataGridView9.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(8)
            End If
        Catch ex As Exception

        End Try
        Try
            If DataGridView8.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(7)
            End If
        Catch ex As Exception

        End Try
        Try
            ' Pages 6, 5 and 4 follow the same rule for the s–u, p–r and m–o grids.
            If DataGridView7.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(6)
            End If
        Catch ex As Exception

        End Try
        Try
            If DataGridView6.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(5)
            End If
        Catch ex As Exception

        End Try
        Try
            If DataGridView5.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(4)
            End If
        Catch ex As Exception

        End Try
        Try
            ' Pages 3, 2 and 1 follow the same rule for the j–l, g–i and d–f grids.
            If DataGridView4.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(3)
            End If
        Catch ex As Exception

        End Try


        Try
            If DataGridView3.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(2)
            End If
        Catch ex As Exception

        End Try
        Try
            If DataGridView2.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(1)
            End If
        Catch ex As Exception

        End Try
        Try

            ' Page 0, the a–c stratum, is checked last, once every page above it has been settled.
            If DataGridView1.Rows.Count = 0 Then
                Me.TabControl1.TabPages.RemoveAt(0)
            End If
        Catch ex As Exception

        End Try
        ' UpDateMyStatus runs after the tab pages are final and before the combo selection is set.
        UpDateMyStatus()
        ' Index 0 is '--None--' when the first Add succeeded, so the form opens with no stratum
        ' picked in the combo.
        Cbo_LoadTab.SelectedIndex = 0
        ' col has no declared type, so its members are reached by late binding. Text-like types,
        ' Boolean and Byte included, are tagged 'S' and left-aligned. Numeric types are tagged 'c'
        ' and right-aligned. DateTime and TimeSpan are tagged 'D' and right-aligned. Any other
        ' type keeps its defaults and gets no tag. The same pass is repeated for each of the ten
        ' grids.
        For Each col In DataGridView1.Columns

            Select Case col.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strng As String = Nothing
                    strng = col.ToString
                    ' The string from DataGridViewColumn.ToString contains the column name.
                    ' String.Contains is case-sensitive whatever Option Compare says, so only
                    ' names containing 'Count' with that casing, such as Count_Amount from the
                    ' grouped query, keep their raw display.
                    If strng.Contains("Count") Then

                    Else
                        ' N2 shows two decimals with the culture's group separator; for example,
                        ' 1234.5 shows as 1,234.50 under a culture that groups with commas. It
                        ' also applies to integer columns whose name lacks 'Count'.
                        col.DefaultCellStyle.Format = "N2" 'For amount it will format
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Case Else
            End Select
        Next
        ' The d–f grid gets the same type-based tags, alignment and number format as the first
        ' grid.
        For Each col In DataGridView2.Columns

            Select Case col.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strng As String = Nothing
                    strng = col.ToString
                    If strng.Contains("Count") Then

                    Else
                        col.DefaultCellStyle.Format = "N2" 'For amount it will format
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Case Else
            End Select
        Next

        ' The g–i grid gets the same pass. A grid whose stratum failed has no columns, so the loop
        ' does nothing for it.
        For Each col In DataGridView3.Columns

            Select Case col.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strng As String = Nothing
                    strng = col.ToString
                    If strng.Contains("Count") Then

                    Else
                        col.DefaultCellStyle.Format = "N2" 'For amount it will format
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Case Else
            End Select
        Next
        ' The j–l grid gets the same pass.
        For Each col In DataGridView4.Columns

            Select Case col.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strng As String = Nothing
                    strng = col.ToString
                    If strng.Contains("Count") Then

                    Else
                        col.DefaultCellStyle.Format = "N2" 'For amount it will format
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Case Else
            End Select
        Next

        ' The m–o grid gets the same pass.
        For Each col In DataGridView5.Columns

            Select Case col.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strng As String = Nothing
                    strng = col.ToString
                    If strng.Contains("Count") Then

                    Else
                        col.DefaultCellStyle.Format = "N2" 'For amount it will format
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Case Else
            End Select
        Next
        ' The p–r grid gets the same pass.
        For Each col In DataGridView6.Columns

            Select Case col.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strng As String = Nothing
                    strng = col.ToString
                    If strng.Contains("Count") Then

                    Else
                        col.DefaultCellStyle.Format = "N2" 'For amount it will format
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Case Else
            End Select
        Next
        ' The s–u grid gets the same pass.
        For Each col In DataGridView7.Columns

            Select Case col.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strng As String = Nothing
                    strng = col.ToString
                    If strng.Contains("Count") Then

                    Else
                        col.DefaultCellStyle.Format = "N2" 'For amount it will format
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Case Else
            End Select
        Next

        ' The v–x grid gets the same pass.
        For Each col In DataGridView8.Columns

            Select Case col.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strng As String = Nothing
                    strng = col.ToString
                    If strng.Contains("Count") Then

                    Else
                        col.DefaultCellStyle.Format = "N2" 'For amount it will format
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Case Else
            End Select
        Next
        ' The y–z grid gets the same pass.
        For Each col In DataGridView9.Columns

            Select Case col.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strng As String = Nothing
                    strng = col.ToString
                    If strng.Contains("Count") Then

                    Else
                        col.DefaultCellStyle.Format = "N2" 'For amount it will format
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Case Else
            End Select
        Next
        ' The merged grid gets the same pass. Its columns come from the first non-empty stratum
        ' merged, so their types match the stratum grids.
        For Each col In DataGridView10.Columns

            Select Case col.ValueType.FullName
                Case "S", "System.String", "System.Boolean", "System.Byte", "System.Char"
                    col.tag = "S"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case "N", "c", "System.Decimal", "System.Double", "System.Int16", "System.Int32", "System.Int64", "System.SByte", "System.Single", "System.UInt16", "System.UInt32", "System.UInt64"
                    col.tag = "c"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
                    Dim strng As String = Nothing
                    strng = col.ToString
                    If strng.Contains("Count") Then

                    Else
                        col.DefaultCellStyle.Format = "N2" 'For amount it will format
                    End If
                Case "D", "System.DateTime", "System.TimeSpan"
                    col.tag = "D"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

                Case Else
            End Select
        Next
        ' The first two columns are right-aligned after the type-based pass, overriding it. In
        ' grouped mode these are the group field and the first field. All column 0 lines run
        ' before any column 1 line. A grid without the column, such as one whose stratum failed,
        ' is skipped for it.
        Try
            If Me.DataGridView1.Columns.Count > 0 Then Me.DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView2.Columns.Count > 0 Then Me.DataGridView2.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView3.Columns.Count > 0 Then Me.DataGridView3.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView4.Columns.Count > 0 Then Me.DataGridView4.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView5.Columns.Count > 0 Then Me.DataGridView5.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView6.Columns.Count > 0 Then Me.DataGridView6.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView7.Columns.Count > 0 Then Me.DataGridView7.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView8.Columns.Count > 0 Then Me.DataGridView8.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView9.Columns.Count > 0 Then Me.DataGridView9.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView10.Columns.Count > 0 Then Me.DataGridView10.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

            If Me.DataGridView1.Columns.Count > 1 Then Me.DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView2.Columns.Count > 1 Then Me.DataGridView2.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView3.Columns.Count > 1 Then Me.DataGridView3.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView4.Columns.Count > 1 Then Me.DataGridView4.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView5.Columns.Count > 1 Then Me.DataGridView5.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView6.Columns.Count > 1 Then Me.DataGridView6.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView7.Columns.Count > 1 Then Me.DataGridView7.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView8.Columns.Count > 1 Then Me.DataGridView8.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView9.Columns.Count > 1 Then Me.DataGridView9.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            If Me.DataGridView10.Columns.Count > 1 Then Me.DataGridView10.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
        Catch ex As Exception

        End Try
        ' EndProgressBar is reached only after every grid has been bound, trimmed and formatted,
        ' however many strata failed along the way.
        EndProgressBar()

        ' An empty DisplayType, or Nothing, or 'Details' in any case, gives all ten grids the
        ' default cursor. Any other value gives all of them the hand cursor.
        If DisplayType = Nothing Then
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
            If DisplayType = "Details" Then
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
        End If
        ' BringToFront puts the finished form above its sibling windows once loading is done.
        Me.BringToFront()
    End Sub
#End Region
End Class

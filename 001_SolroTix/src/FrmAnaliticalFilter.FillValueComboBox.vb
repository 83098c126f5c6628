' Fills the value dropdowns of a filter form with the distinct values of a chosen column, and
' turns operator captions into SQL comparison fragments. FillValueComboBox uses idx to pick one of
' eleven numbered slots, and each slot owns its own dataset, SQL string, connection and combo box
' fields. It reads through Svr_FillDataset when Svr_sCAAT_Active is set, or otherwise straight
' from an Excel workbook through the ACE OLE DB provider. ReplaceChars strips type suffixes from a
' field caption, while NumericFilterVal and DateFilterVal map captions to operators. Option
' Compare Text makes every Select Case on strings here compare without regard to letter case.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class FrmAnaliticalFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the distinct values of column fldname into the combo box numbered idx; the Type
    ''' argument is not read. An idx outside 1 to 11 matches no Case, so nothing is queried and no
    ''' control changes. Every call replaces that slot's dataset and SQL text, and on the Excel path
    ''' its adapter too, so earlier results for the slot are dropped.
    ''' </summary>
    Private Sub FillValueComboBox(Type As String, idx As Integer, fldname As String)
        ' Svr_sCAAT_Active picks the data path: True queries Svr_gReTblNo through Svr_FillDataset,
        ' and False opens a workbook from s and reads tabname. The ElseIf test is the exact
        ' complement, so one of the two branches always runs.
        If Svr_sCAAT_Active Then
            ' Doubling each closing bracket keeps the name inside the [ ] quoting of the SQL text.
            ' For example, fldname "Qty]A" becomes "Qty]]A", giving SELECT distinct [Qty]]A] FROM
            ' ... order by [Qty]]A] Asc, which the server reads as the single column Qty]A.
            Dim sqlFldname As String = Replace(fldname, "]", "]]")
            ' idx decides which numbered set of fields receives the query and its result, one set
            ' per CboValue box.
            Select Case idx
                Case 1
                    ' The DataSet created here is replaced by the one Svr_FillDataset returns, and
                    ' Tables(0) of that result is what gets bound below.
                    pzdt1 = New DataSet
                    ' DISTINCT keeps each value once in the list, and ORDER BY ... Asc sorts them
                    ' so the dropdown shows them in ascending order.
                    pzStrSQL1 = "SELECT distinct [" & sqlFldname & "]" & " FROM [" & Svr_gReTblNo & "]" & " order by [" & sqlFldname & "] Asc"
                    pzdt1 = Svr_FillDataset(pzStrSQL1, CommandType.Text, Nothing)
                    With CboValue1
                        ' Clearing DataSource first detaches the previous table before the new one
                        ' is attached. BeginUpdate holds back redrawing until EndUpdate, so the
                        ' list repaints once.
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt1.Tables(0)
                        ' DisplayMember takes the raw fldname, not sqlFldname, because the result
                        ' column carries the name as the server returns it, without the doubled
                        ' brackets that only the SQL text needs.
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    ' The slot's connection is closed once the box is bound, so it is not left
                    ' open when the Excel path later sets its ConnectionString.
                    pzconn1.Close()

                ' Cases 2 to 11 repeat case 1 step for step with their own numbered dataset, SQL
                ' string, combo box and connection fields. A change to the query or the binding
                ' has to be made in each case.
                Case 2
                    pzdt2 = New DataSet
                    pzStrSQL2 = "SELECT distinct [" & sqlFldname & "]" & " FROM [" & Svr_gReTblNo & "]" & " order by [" & sqlFldname & "] Asc"
                    pzdt2 = Svr_FillDataset(pzStrSQL2, CommandType.Text, Nothing)
                    With CboValue2
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt2.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn2.Close()

                Case 3
                    pzdt3 = New DataSet
                    pzStrSQL3 = "SELECT distinct [" & sqlFldname & "]" & " FROM [" & Svr_gReTblNo & "]" & " order by [" & sqlFldname & "] Asc"
                    pzdt3 = Svr_FillDataset(pzStrSQL3, CommandType.Text, Nothing)
                    With CboValue3
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt3.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn3.Close()
                Case 4
                    pzdt4 = New DataSet
                    pzStrSQL4 = "SELECT distinct [" & sqlFldname & "]" & " FROM [" & Svr_gReTblNo & "]" & " order by [" & sqlFldname & "] Asc"
                    pzdt4 = Svr_FillDataset(pzStrSQL4, CommandType.Text, Nothing)
                    With CboValue4
                        ' Slot 4 alone also clears the box's Items collection before the data
                        ' source is detached.
                        .Items.Clear()
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt4.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn4.Close()
                Case 5
                    pzdt5 = New DataSet
                    pzStrSQL5 = "SELECT distinct [" & sqlFldname & "]" & " FROM [" & Svr_gReTblNo & "]" & " order by [" & sqlFldname & "] Asc"
                    pzdt5 = Svr_FillDataset(pzStrSQL5, CommandType.Text, Nothing)
                    With CboValue5
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt5.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn5.Close()
                Case 6
                    pzdt6 = New DataSet
                    pzStrSQL6 = "SELECT distinct [" & sqlFldname & "]" & " FROM [" & Svr_gReTblNo & "]" & " order by [" & sqlFldname & "] Asc"
                    pzdt6 = Svr_FillDataset(pzStrSQL6, CommandType.Text, Nothing)
                    With CboValue6
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt6.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn6.Close()
                Case 7
                    pzdt7 = New DataSet
                    pzStrSQL7 = "SELECT distinct [" & sqlFldname & "]" & " FROM [" & Svr_gReTblNo & "]" & " order by [" & sqlFldname & "] Asc"
                    pzdt7 = Svr_FillDataset(pzStrSQL7, CommandType.Text, Nothing)
                    With CboValue7
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt7.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn7.Close()
                Case 8
                    pzdt8 = New DataSet
                    pzStrSQL8 = "SELECT distinct [" & sqlFldname & "]" & " FROM [" & Svr_gReTblNo & "]" & " order by [" & sqlFldname & "] Asc"
                    pzdt8 = Svr_FillDataset(pzStrSQL8, CommandType.Text, Nothing)
                    With CboValue8
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt8.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn8.Close()
                Case 9
                    pzdt9 = New DataSet
                    pzStrSQL9 = "SELECT distinct [" & sqlFldname & "]" & " FROM [" & Svr_gReTblNo & "]" & " order by [" & sqlFldname & "] Asc"
                    pzdt9 = Svr_FillDataset(pzStrSQL9, CommandType.Text, Nothing)
                    With CboValue9
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt9.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn9.Close()
                Case 10
                    pzdt10 = New DataSet
                    pzStrSQL10 = "SELECT distinct [" & sqlFldname & "]" & " FROM [" & Svr_gReTblNo & "]" & " order by [" & sqlFldname & "] Asc"
                    pzdt10 = Svr_FillDataset(pzStrSQL10, CommandType.Text, Nothing)
                    With CboValue10
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt10.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn10.Close()
                Case 11
                    pzdt11 = New DataSet
                    pzStrSQL11 = "SELECT distinct [" & sqlFldname & "]" & " FROM [" & Svr_gReTblNo & "]" & " order by [" & sqlFldname & "] Asc"
                    pzdt11 = Svr_FillDataset(pzStrSQL11, CommandType.Text, Nothing)
                    With CboValue11
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt11.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn11.Close()
            End Select
        ElseIf Not Svr_sCAAT_Active Then
            ' The Excel path sets up its own connection per slot, runs the query through an
            ' OleDbDataAdapter, and closes the connection once the box is bound.
            Select Case idx
                Case 1
                    ' A connection string can be changed only while the connection is closed, so
                    ' an open slot connection is first closed and replaced by a new
                    ' OleDbConnection. pzconn1 must already hold a connection object, because
                    ' State is read before any connection is created here.
                    If pzconn1.State = ConnectionState.Open Then
                        pzconn1.Close()
                        pzconn1 = Nothing
                        pzconn1 = New OleDbConnection
                    End If
                    ' HDR=YES tells the ACE provider that the first sheet row holds the column
                    ' headers, so fldname must match one of those header texts. Excel 12.0 selects
                    ' the workbook format the provider reads.
                    pzconn1.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn1.Open()
                    pzdt1 = New DataSet
                    ' Here fldname and tabname go into the brackets as given, and tabname names
                    ' the sheet or range that the provider treats as the table.
                    pzStrSQL1 = "SELECT distinct [" & fldname & "]" & " FROM [" & tabname & "]" & " order by [" & fldname & "] Asc"
                    ' The adapter is built over the already open pzconn1 and kept in pzda1,
                    ' replacing any adapter from an earlier call for this slot.
                    pzda1 = New OleDbDataAdapter(pzStrSQL1, pzconn1)
                    ' Because the connection is already open, Fill leaves it open afterwards. The
                    ' explicit Close after binding is therefore what releases the workbook.
                    pzda1.Fill(pzdt1)
                    With CboValue1
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt1.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn1.Close()
                ' Cases 2 to 11 repeat case 1 with their own numbered connection, adapter,
                ' dataset, SQL string and combo box fields, so edits must be repeated in each.
                Case 2
                    If pzconn2.State = ConnectionState.Open Then
                        pzconn2.Close()
                        pzconn2 = Nothing
                        pzconn2 = New OleDbConnection
                    End If
                    pzconn2.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn2.Open()
                    pzdt2 = New DataSet
                    pzStrSQL2 = "SELECT distinct [" & fldname & "]" & " FROM [" & tabname & "]" & " order by [" & fldname & "] Asc"
                    pzda2 = New OleDbDataAdapter(pzStrSQL2, pzconn2)
                    pzda2.Fill(pzdt2)
                    With CboValue2
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt2.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn2.Close()
                Case 3
                    If pzconn3.State = ConnectionState.Open Then
                        pzconn3.Close()
                        pzconn3 = Nothing
                        pzconn3 = New OleDbConnection
                    End If
                    pzconn3.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn3.Open()
                    pzdt3 = New DataSet
                    pzStrSQL3 = "SELECT distinct [" & fldname & "]" & " FROM [" & tabname & "]" & " order by [" & fldname & "] Asc"
                    pzda3 = New OleDbDataAdapter(pzStrSQL3, pzconn3)
                    pzda3.Fill(pzdt3)
                    With CboValue3
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt3.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn3.Close()
                Case 4
                    If pzconn4.State = ConnectionState.Open Then
                        pzconn4.Close()
                        pzconn4 = Nothing
                        pzconn4 = New OleDbConnection
                    End If
                    pzconn4.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn4.Open()
                    pzdt4 = New DataSet
                    pzStrSQL4 = "SELECT distinct [" & fldname & "]" & " FROM [" & tabname & "]" & " order by [" & fldname & "] Asc"
                    pzda4 = New OleDbDataAdapter(pzStrSQL4, pzconn4)
                    pzda4.Fill(pzdt4)
                    With CboValue4
                        ' As on the server path, slot 4 also clears its Items collection first.
                        .Items.Clear()
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt4.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn4.Close()
                Case 5
                    If pzconn5.State = ConnectionState.Open Then
                        pzconn5.Close()
                        pzconn5 = Nothing
                        pzconn5 = New OleDbConnection
                    End If
                    pzconn5.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn5.Open()
                    pzdt5 = New DataSet
                    pzStrSQL5 = "SELECT distinct [" & fldname & "]" & " FROM [" & tabname & "]" & " order by [" & fldname & "] Asc"
                    pzda5 = New OleDbDataAdapter(pzStrSQL5, pzconn5)
                    pzda5.Fill(pzdt5)
                    With CboValue5
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt5.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn5.Close()
                Case 6
                    If pzconn6.State = ConnectionState.Open Then
                        pzconn6.Close()
                        pzconn6 = Nothing
                        pzconn6 = New OleDbConnection
                    End If
                    pzconn6.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn6.Open()
                    pzdt6 = New DataSet
                    pzStrSQL6 = "SELECT distinct [" & fldname & "]" & " FROM [" & tabname & "]" & " order by [" & fldname & "] Asc"
                    pzda6 = New OleDbDataAdapter(pzStrSQL6, pzconn6)
                    pzda6.Fill(pzdt6)
                    With CboValue6
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt6.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn6.Close()
                Case 7
                    If pzconn7.State = ConnectionState.Open Then
                        pzconn7.Close()
                        pzconn7 = Nothing
                        pzconn7 = New OleDbConnection
                    End If
                    pzconn7.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn7.Open()
                    pzdt7 = New DataSet
                    pzStrSQL7 = "SELECT distinct [" & fldname & "]" & " FROM [" & tabname & "]" & " order by [" & fldname & "] Asc"
                    pzda7 = New OleDbDataAdapter(pzStrSQL7, pzconn7)
                    pzda7.Fill(pzdt7)
                    With CboValue7
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt7.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn7.Close()
                Case 8
                    If pzconn8.State = ConnectionState.Open Then
                        pzconn8.Close()
                        pzconn8 = Nothing
                        pzconn8 = New OleDbConnection
                    End If
                    pzconn8.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn8.Open()
                    pzdt8 = New DataSet
                    pzStrSQL8 = "SELECT distinct [" & fldname & "]" & " FROM [" & tabname & "]" & " order by [" & fldname & "] Asc"
                    pzda8 = New OleDbDataAdapter(pzStrSQL8, pzconn8)
                    pzda8.Fill(pzdt8)
                    With CboValue8
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt8.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn8.Close()
                Case 9
                    If pzconn9.State = ConnectionState.Open Then
                        pzconn9.Close()
                        pzconn9 = Nothing
                        pzconn9 = New OleDbConnection
                    End If
                    pzconn9.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn9.Open()
                    pzdt9 = New DataSet
                    pzStrSQL9 = "SELECT distinct [" & fldname & "]" & " FROM [" & tabname & "]" & " order by [" & fldname & "] Asc"
                    pzda9 = New OleDbDataAdapter(pzStrSQL9, pzconn9)
                    pzda9.Fill(pzdt9)
                    With CboValue9
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt9.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn9.Close()
                Case 10
                    If pzconn10.State = ConnectionState.Open Then
                        pzconn10.Close()
                        pzconn10 = Nothing
                        pzconn10 = New OleDbConnection
                    End If
                    pzconn10.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn10.Open()
                    pzdt10 = New DataSet
                    pzStrSQL10 = "SELECT distinct [" & fldname & "]" & " FROM [" & tabname & "]" & " order by [" & fldname & "] Asc"
                    pzda10 = New OleDbDataAdapter(pzStrSQL10, pzconn10)
                    pzda10.Fill(pzdt10)
                    With CboValue10
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt10.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn10.Close()
                Case 11
                    If pzconn11.State = ConnectionState.Open Then
                        pzconn11.Close()
                        pzconn11 = Nothing
                        pzconn11 = New OleDbConnection
                    End If
                    pzconn11.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;" & "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn11.Open()
                    pzdt11 = New DataSet
                    pzStrSQL11 = "SELECT distinct [" & fldname & "]" & " FROM [" & tabname & "]" & " order by [" & fldname & "] Asc"
                    pzda11 = New OleDbDataAdapter(pzStrSQL11, pzconn11)
                    pzda11.Fill(pzdt11)
                    With CboValue11
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt11.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn11.Close()
            End Select
        End If
    End Sub


    ''' <summary>
    ''' Strips the type suffixes " (N)", " (C)", " (D)" and " (S)" from a field caption so the bare
    ''' column name can be used; for example, "Amount (N)" becomes "Amount". String.Replace is
    ''' case-sensitive and removes every occurrence, not only a trailing one. A caption without
    ''' these suffixes comes back unchanged.
    ''' </summary>
    Public Function ReplaceChars(fldname As String) As String
        fldname = fldname.Replace(" (N)", "")
        fldname = fldname.Replace(" (C)", "")
        fldname = fldname.Replace(" (D)", "")
        fldname = fldname.Replace(" (S)", "")
        ' ToString on a String gives back that string, so the result is simply the text after the
        ' four replacements.
        Return fldname.ToString()
    End Function
    ''' <summary>
    ''' Maps a numeric filter caption to its SQL comparison operator; for example, "less than or
    ''' equals" gives "&lt;=". Captions are matched without regard to case under Option Compare
    ''' Text, with ordinary spaces between the words.
    ''' </summary>
    Public Function NumericFilterVal(Filter As String) As String
        Select Case Filter
            Case "equals"
                Return "="
            Case "does not equals"
                Return "<>"
            Case "less than"
                Return "<"
            Case "less than or equals"
                Return "<="
            Case "greater than"
                Return ">"
            Case "greater than or equals"
                Return ">="
            ' An unknown caption, including one built with the non-breaking spaces that
            ' DateFilterVal expects, is passed back unchanged as the operator text.
            Case Else
                Return Filter
        End Select
    End Function
    ''' <summary>
    ''' Maps a date filter caption to an SQL fragment for the right side of a comparison. The plain
    ''' operator captions become the same symbols as in NumericFilterVal, while the relative cases
    ''' embed SQL Server date functions such as getdate, DATEADD, DATEDIFF and DatePart.
    ''' </summary>
    Private Function DateFilterVal(p1 As String) As String
        ' These expressions count whole weeks from a base date to today with DATEDIFF, then add
        ' that count back with DATEADD, which lands on a week boundary. The last argument shifts
        ' the result: if DATEDIFF gives n, s_nweek is n weeks after day 0, s_cweek falls 7 days
        ' later, and s_nWd1 falls 14 days later.
        Dim s_nweek As String = " DATEADD(wk, DATEDIFF(wk,0,getdate()), 0) "
        Dim s_cweek As String = " DATEADD(wk, DATEDIFF(wk,0,getdate()), 7) "
        ' Counting from day 7 instead of day 0 crosses one fewer week boundary, so DATEDIFF
        ' returns n-1 and s_lweek lands one week before s_nweek.
        Dim s_lweek As String = " DATEADD(wk, DATEDIFF(wk,7,getdate()), 0) "
        Dim s_nWd1 As String = " DATEADD(wk, DATEDIFF(wk,0,getdate()), 14) "
        ' Every caption starts with ChrW(160), a non-breaking space, and uses it between words.
        ' Text built with ordinary spaces therefore matches no case and falls through to Case
        ' Else. Letter case is ignored under Option Compare Text.
        Select Case p1
            Case ChrW(160) & "equals"
                Return "="
            Case ChrW(160) & "does" & ChrW(160) & "not" & ChrW(160) & "equals"
                Return "<>"
            Case ChrW(160) & "less" & ChrW(160) & "than"
                Return "<"
            Case ChrW(160) & "less" & ChrW(160) & "than" & ChrW(160) & "or" & ChrW(160) & "equals"
                Return "<="
            Case ChrW(160) & "greater" & ChrW(160) & "than"
                Return ">"
            Case ChrW(160) & "greater" & ChrW(160) & "than" & ChrW(160) & "or" & ChrW(160) & "equals"
                Return ">="
            ' The day cases compare directly against getdate() shifted by whole days, so each
            ' fragment carries the current time of day as well as the date.
            Case ChrW(160) & "tomorrow"
                Return "=(getdate()+1)"
            Case ChrW(160) & "today"
                Return "=(getdate())"
            Case ChrW(160) & "yesterday"
                Return "=(getdate()-1)"
            ' The week cases return two comparisons in one string. For example, "this week" gives
            ' "<=" followed by s_nweek, then ">" followed by s_cweek, while "next week" uses the
            ' 7-day and 14-day bounds instead.
            Case ChrW(160) & "next" & ChrW(160) & "week"
                Return "<= " & s_cweek & " > " & s_nWd1 & ""
            Case ChrW(160) & "this" & ChrW(160) & "week"
                Return "<= " & s_nweek & " > " & s_cweek & ""
            ' Last week is bounded by s_lweek and s_nweek, the starts of the previous and the
            ' current week as computed above.
            Case ChrW(160) & "last" & ChrW(160) & "week"
                Return ">= " & s_lweek & " > " & s_nweek & ""
            ' Month and quarter cases add or subtract one day from getdate() before month() or
            ' DatePart(q, ...) is taken. The year cases instead add or subtract one from the year
            ' number DatePart returns, so "next year" compares with the current year plus one.
            Case ChrW(160) & "next" & ChrW(160) & "month"
                Return "=month(getdate()+1)"
            Case ChrW(160) & "this" & ChrW(160) & "month"
                Return "=month(getdate())"
            Case ChrW(160) & "last" & ChrW(160) & "month"
                Return "=month(getdate()-1)"
            Case ChrW(160) & "next" & ChrW(160) & "quarter"
                Return "=DatePart(q,getdate()+1)"
            Case ChrW(160) & "this" & ChrW(160) & "quarter"
                Return "=DatePart(q,getdate())"
            Case ChrW(160) & "last" & ChrW(160) & "quarter"
                Return "=DatePart(q,getdate()-1)"
            Case ChrW(160) & "next" & ChrW(160) & "year"
                Return "=DatePart(year,getdate())+1"
            Case ChrW(160) & "this" & ChrW(160) & "year"
                Return "=DatePart(year,getdate())"
            Case ChrW(160) & "last" & ChrW(160) & "year"
                Return "=DatePart(year,getdate())-1"
            ' Quarter captions return only an equality with a number from 1 to 4, so the left side
            ' of the comparison has to yield a quarter number rather than a full date.
            Case ChrW(160) & "quarter" & ChrW(160) & "1"
                Return "=1"
            Case ChrW(160) & "quarter" & ChrW(160) & "2"
                Return "=2"
            Case ChrW(160) & "quarter" & ChrW(160) & "3"
                Return "=3"
            Case ChrW(160) & "quarter" & ChrW(160) & "4"
                Return "=4"
            ' Month names return their position in the calendar, from 1 for january to 12 for
            ' december, again as a bare equality with a number; "May" or "MAY" match too.
            Case ChrW(160) & "january"
                Return "=1"
            Case ChrW(160) & "february"
                Return "=2"
            Case ChrW(160) & "march"
                Return "=3"
            Case ChrW(160) & "april"
                Return "=4"
            Case ChrW(160) & "may"
                Return "=5"
            Case ChrW(160) & "june"
                Return "=6"
            Case ChrW(160) & "july"
                Return "=7"
            Case ChrW(160) & "august"
                Return "=8"
            Case ChrW(160) & "september"
                Return "=9"
            Case ChrW(160) & "october"
                Return "=10"
            Case ChrW(160) & "november"
                Return "=11"
            Case ChrW(160) & "december"
                Return "=12"
            ' Any other caption, including the plain-space ones that NumericFilterVal handles, is
            ' returned unchanged.
            Case Else
                Return p1
        End Select
    End Function
End Class

' Supplies the value pickers of a filter form with eight numbered slots, where slot N pairs a
' filter box with CboValueN and its own pzconnN, pzdtN, pzStrSQLN and pzdaN fields.
' FillValueComboBox fills one slot's value list with the distinct values of a chosen column. When
' Svr_sCAAT_Active is True it reads a server table through Svr_FillDataset; when it is False it
' reads the Excel workbook at path s and sheet tabname through the ACE OLE DB provider. The eighth
' filter box's handler hides CboValue8 whenever the chosen phrase already names a whole date range
' or day by itself. ReplaceChars and NumericFilterVal turn a display field name and an operator
' phrase into text usable in a query. Option Compare Text makes every = and Select Case string
' test in this file case-insensitive, so "This Week" matches "this week".
Option Compare Text

Imports System
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports Microsoft.Office
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Excel

Partial Public Class Frm_Add_Remarks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on each selection change of the eighth filter box; tname is the box's displayed text,
    ''' read late-bound through sender, so sender must expose a Text property. Every phrase listed
    ''' below hides CboValue8 and any other text shows it, so moving from "today" back to "equals"
    ''' makes the box visible again.
    ''' </summary>
    Private Sub Cbofilter8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter8.SelectedIndexChanged
        Dim fname As String = sender.name
        Dim tname As String = sender.text

        If tname = "on sunday" Then
            ' Weekday phrases, one per day from Sunday to Saturday; the day is carried in the
            ' phrase itself, so no value from CboValue8 is needed.
            CboValue8.Visible = False
        ElseIf tname = "on monday" Then
            CboValue8.Visible = False
        ElseIf tname = "on tuesday" Then
            CboValue8.Visible = False
        ElseIf tname = "on wednesday" Then
            CboValue8.Visible = False
        ElseIf tname = "on thursday" Then
            CboValue8.Visible = False
        ElseIf tname = "on friday" Then
            CboValue8.Visible = False
        ElseIf tname = "on saturday" Then
            CboValue8.Visible = False

        ElseIf tname = "on day 1" Then
            ' "on day 1" through "on day 31" name a day of the month and, like the weekdays, carry
            ' their own value.
            CboValue8.Visible = False
        ElseIf tname = "on day 2" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 3" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 4" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 5" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 6" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 7" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 8" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 9" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 10" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 11" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 12" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 13" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 14" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 15" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 16" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 17" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 18" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 19" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 20" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 21" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 22" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 23" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 24" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 25" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 26" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 27" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 28" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 29" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 30" Then
            CboValue8.Visible = False
        ElseIf tname = "on day 31" Then
            CboValue8.Visible = False

        ElseIf tname = "july" Then
            ' The twelve month names, listed from July round to June, each hide the value box in
            ' the same way.
            CboValue8.Visible = False
        ElseIf tname = "august" Then
            CboValue8.Visible = False
        ElseIf tname = "september" Then
            CboValue8.Visible = False
        ElseIf tname = "october" Then
            CboValue8.Visible = False
        ElseIf tname = "november" Then
            CboValue8.Visible = False
        ElseIf tname = "december" Then
            CboValue8.Visible = False
        ElseIf tname = "january" Then
            CboValue8.Visible = False
        ElseIf tname = "february" Then
            CboValue8.Visible = False
        ElseIf tname = "march" Then
            CboValue8.Visible = False
        ElseIf tname = "april" Then
            CboValue8.Visible = False
        ElseIf tname = "may" Then
            CboValue8.Visible = False
        ElseIf tname = "june" Then
            CboValue8.Visible = False

        ElseIf tname = "quarter 1" Then
            ' Fixed quarters 1 to 4 of the year.
            CboValue8.Visible = False
        ElseIf tname = "quarter 2" Then
            CboValue8.Visible = False
        ElseIf tname = "quarter 3" Then
            CboValue8.Visible = False
        ElseIf tname = "quarter 4" Then
            CboValue8.Visible = False

        ElseIf tname = "last year" Then
            ' Relative periods follow: last, this and next year, quarter, month and week, then
            ' yesterday, today and tomorrow; each names its period on its own.
            CboValue8.Visible = False
        ElseIf tname = "this year" Then
            CboValue8.Visible = False
        ElseIf tname = "next year" Then
            CboValue8.Visible = False

        ElseIf tname = "last quarter" Then
            CboValue8.Visible = False
        ElseIf tname = "this quarter" Then
            CboValue8.Visible = False
        ElseIf tname = "next quarter" Then
            CboValue8.Visible = False

        ElseIf tname = "last month" Then
            CboValue8.Visible = False
        ElseIf tname = "this month" Then
            CboValue8.Visible = False
        ElseIf tname = "next month" Then
            CboValue8.Visible = False

        ElseIf tname = "last week" Then
            CboValue8.Visible = False
        ElseIf tname = "this week" Then
            CboValue8.Visible = False
        ElseIf tname = "next week" Then
            CboValue8.Visible = False

        ElseIf tname = "yesterday" Then
            CboValue8.Visible = False
        ElseIf tname = "today" Then
            CboValue8.Visible = False
        ElseIf tname = "tomorrow" Then
            CboValue8.Visible = False
        Else
            ' Any text not matched above, such as an operator phrase like "greater than", needs a
            ' comparison value, so the box is shown; an empty selection also lands here and shows
            ' it.
            CboValue8.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Loads the distinct values of column fldname into value box CboValue{idx}, sorted ascending,
    ''' for idx 1 to 8; any other idx changes nothing, and Type is not read. In both branches the
    ''' first table of the result is bound with fldname as DisplayMember, which works because the
    ''' query returns exactly one column under that name. The branches differ only in where the rows
    ''' come from.
    ''' </summary>
    Private Sub FillValueComboBox(ByVal Type As String, ByVal idx As Integer, ByVal fldname As String)
        ' Server mode: the query text is built here and executed by Svr_FillDataset.
        If Svr_sCAAT_Active = True Then
            If idx = 1 Then
                pzdt1 = New DataSet
                ' Closing brackets in the column name are doubled so it stays one bracketed
                ' identifier: fldname "Qty]A" becomes [Qty]]A], and the column still comes back
                ' named Qty]A, matching DisplayMember below. With fldname "City" the text reads
                ' SELECT distinct [City] FROM [...] order by [City] Asc.
                pzStrSQL1 = "SELECT distinct [" & Replace(fldname, "]", "]]") & "] FROM [" & Svr_gReTblNo & "] order by [" & Replace(fldname, "]", "]]") & "] Asc"
                ' The DataSet returned by Svr_FillDataset replaces the empty one created just
                ' above; Tables(0) below needs it to hold at least one table.
                pzdt1 = Svr_FillDataset(pzStrSQL1, CommandType.Text, Nothing)
                With CboValue1
                    ' Clearing the old binding first lets the new table fully replace the previous
                    ' column's values; BeginUpdate and EndUpdate hold off repainting while the
                    ' list is rebound.
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt1.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                ' This branch never opens pzconn1, so the Close only acts on whatever connection
                ' object the field already holds, which must not be Nothing here.
                pzconn1.Close()

            ElseIf idx = 2 Then
                ' Slots 2 to 8 repeat slot 1 step for step with their own pz fields and value box;
                ' only slot 4 adds a step.
                pzdt2 = New DataSet
                pzStrSQL2 = "SELECT distinct [" & Replace(fldname, "]", "]]") & "] FROM [" & Svr_gReTblNo & "]  order by [" & Replace(fldname, "]", "]]") & "] Asc"
                pzdt2 = Svr_FillDataset(pzStrSQL2, CommandType.Text, Nothing)
                With CboValue2
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt2.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                pzconn2.Close()

            ElseIf idx = 3 Then
                pzdt3 = New DataSet
                pzStrSQL3 = "SELECT distinct [" & Replace(fldname, "]", "]]") & "] FROM [" & Svr_gReTblNo & "]  order by [" & Replace(fldname, "]", "]]") & "] Asc"
                pzdt3 = Svr_FillDataset(pzStrSQL3, CommandType.Text, Nothing)
                With CboValue3
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt3.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                pzconn3.Close()

            ElseIf idx = 4 Then
                pzdt4 = New DataSet
                pzStrSQL4 = "SELECT distinct [" & Replace(fldname, "]", "]]") & "] FROM [" & Svr_gReTblNo & "]  order by [" & Replace(fldname, "]", "]]") & "] Asc"
                pzdt4 = Svr_FillDataset(pzStrSQL4, CommandType.Text, Nothing)
                With CboValue4
                    .DataSource = Nothing
                    ' Slot 4 alone also clears Items, dropping entries added to CboValue4 directly
                    ' rather than by binding; Items cannot be cleared while a DataSource is set,
                    ' so this must come after the line above.
                    .Items.Clear()
                    .BeginUpdate()
                    .DataSource = pzdt4.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                pzconn4.Close()

            ElseIf idx = 5 Then
                pzdt5 = New DataSet
                pzStrSQL5 = "SELECT distinct [" & Replace(fldname, "]", "]]") & "] FROM [" & Svr_gReTblNo & "]  order by [" & Replace(fldname, "]", "]]") & "] Asc"
                pzdt5 = Svr_FillDataset(pzStrSQL5, CommandType.Text, Nothing)
                With CboValue5
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt5.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                pzconn5.Close()

            ElseIf idx = 6 Then
                pzdt6 = New DataSet
                pzStrSQL6 = "SELECT distinct [" & Replace(fldname, "]", "]]") & "] FROM [" & Svr_gReTblNo & "]  order by [" & Replace(fldname, "]", "]]") & "] Asc"
                pzdt6 = Svr_FillDataset(pzStrSQL6, CommandType.Text, Nothing)
                With CboValue6
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt6.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                pzconn6.Close()

            ElseIf idx = 7 Then
                pzdt7 = New DataSet
                pzStrSQL7 = "SELECT distinct [" & Replace(fldname, "]", "]]") & "] FROM [" & Svr_gReTblNo & "]  order by [" & Replace(fldname, "]", "]]") & "] Asc"
                pzdt7 = Svr_FillDataset(pzStrSQL7, CommandType.Text, Nothing)
                With CboValue7
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt7.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                pzconn7.Close()

            ElseIf idx = 8 Then
                pzdt8 = New DataSet
                pzStrSQL8 = "SELECT distinct [" & Replace(fldname, "]", "]]") & "] FROM [" & Svr_gReTblNo & "]  order by [" & Replace(fldname, "]", "]]") & "] Asc"
                pzdt8 = Svr_FillDataset(pzStrSQL8, CommandType.Text, Nothing)
                With CboValue8
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt8.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                pzconn8.Close()
            End If

        ElseIf Svr_sCAAT_Active = False Then
            If idx = 1 Then
                ' ConnectionString cannot be changed on an open connection, so an open slot
                ' connection is closed and replaced by a fresh object before the string is set; a
                ' closed one is reused as it is. The field must already hold a connection, since
                ' State is read first.
                If pzconn1.State = ConnectionState.Open Then
                    pzconn1.Close()
                    pzconn1 = Nothing
                    pzconn1 = New OleDbConnection
                End If
                ' HDR=YES treats the first worksheet row as column names, so fldname has to equal
                ' a header cell's text; s is reread on every call, so a changed workbook path
                ' takes effect on the next fill.
                pzconn1.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                pzconn1.Open()
                pzdt1 = New DataSet
                ' Here fldname and tabname go into the brackets exactly as given: fldname "Region"
                ' with tabname "Sheet1$" gives SELECT distinct [Region] FROM [Sheet1$] order by
                ' [Region] Asc.
                pzStrSQL1 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "] order by [" & fldname & "] Asc"
                pzda1 = New OleDbDataAdapter(pzStrSQL1, pzconn1)
                ' Fill uses the connection opened above and leaves it open because it was already
                ' open on entry, hence the explicit Close after binding.
                pzda1.Fill(pzdt1)
                With CboValue1
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt1.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                ' Leaving the connection closed means the next call for this slot skips the
                ' replacement step and reuses the same object with a fresh connection string.
                pzconn1.Close()

            ElseIf idx = 2 Then
                ' Slots 2 to 8 repeat the Excel steps of slot 1 with their own fields; as in
                ' server mode, only slot 4 also clears Items.
                If pzconn2.State = ConnectionState.Open Then
                    pzconn2.Close()
                    pzconn2 = Nothing
                    pzconn2 = New OleDbConnection
                End If
                pzconn2.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                pzconn2.Open()
                pzdt2 = New DataSet
                pzStrSQL2 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "]  order by [" & fldname & "] Asc"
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

            ElseIf idx = 3 Then
                If pzconn3.State = ConnectionState.Open Then
                    pzconn3.Close()
                    pzconn3 = Nothing
                    pzconn3 = New OleDbConnection
                End If
                pzconn3.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                pzconn3.Open()
                pzdt3 = New DataSet
                pzStrSQL3 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "]  order by [" & fldname & "] Asc"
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

            ElseIf idx = 4 Then
                If pzconn4.State = ConnectionState.Open Then
                    pzconn4.Close()
                    pzconn4 = Nothing
                    pzconn4 = New OleDbConnection
                End If
                pzconn4.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                pzconn4.Open()
                pzdt4 = New DataSet
                pzStrSQL4 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "]  order by [" & fldname & "] Asc"
                pzda4 = New OleDbDataAdapter(pzStrSQL4, pzconn4)
                pzda4.Fill(pzdt4)
                With CboValue4
                    .DataSource = Nothing
                    ' Same ordering rule as the server branch: Items can only be cleared once
                    ' DataSource is Nothing.
                    .Items.Clear()
                    .BeginUpdate()
                    .DataSource = pzdt4.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                pzconn4.Close()

            ElseIf idx = 5 Then
                If pzconn5.State = ConnectionState.Open Then
                    pzconn5.Close()
                    pzconn5 = Nothing
                    pzconn5 = New OleDbConnection
                End If
                pzconn5.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                pzconn5.Open()
                pzdt5 = New DataSet
                pzStrSQL5 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "]  order by [" & fldname & "] Asc"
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

            ElseIf idx = 6 Then
                If pzconn6.State = ConnectionState.Open Then
                    pzconn6.Close()
                    pzconn6 = Nothing
                    pzconn6 = New OleDbConnection
                End If
                pzconn6.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                pzconn6.Open()
                pzdt6 = New DataSet
                pzStrSQL6 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "]  order by [" & fldname & "] Asc"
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

            ElseIf idx = 7 Then
                If pzconn7.State = ConnectionState.Open Then
                    pzconn7.Close()
                    pzconn7 = Nothing
                    pzconn7 = New OleDbConnection
                End If
                pzconn7.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                pzconn7.Open()
                pzdt7 = New DataSet
                pzStrSQL7 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "]  order by [" & fldname & "] Asc"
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

            ElseIf idx = 8 Then
                If pzconn8.State = ConnectionState.Open Then
                    pzconn8.Close()
                    pzconn8 = Nothing
                    pzconn8 = New OleDbConnection
                End If
                pzconn8.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                pzconn8.Open()
                pzdt8 = New DataSet
                pzStrSQL8 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "]  order by [" & fldname & "] Asc"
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
            End If
        End If
    End Sub 'FillValueComboBox

    ''' <summary>
    ''' Strips the type markers " (N)", " (C)", " (D)" and " (S)" from a display field name to give
    ''' the bare column name, so "Amount (N)" becomes "Amount". String.Replace compares ordinally
    ''' and removes every occurrence, so Option Compare Text does not apply and a lowercase " (n)"
    ''' is kept; a name without markers comes back unchanged, and a Nothing argument throws at the
    ''' first Replace.
    ''' </summary>
    Public Function ReplaceChars(ByVal fldname As String) As String

        ' Each marker includes its leading space, so "Qty(N)" written without the space is left as
        ' it is.
        fldname = fldname.Replace(" (N)", "")
        fldname = fldname.Replace(" (C)", "")
        fldname = fldname.Replace(" (D)", "")
        fldname = fldname.Replace(" (S)", "")

        Return (fldname.ToString)

    End Function

    ''' <summary>
    ''' Maps a comparison phrase from a filter box to its SQL operator; Select Case follows Option
    ''' Compare Text, so "Greater Than" gives "&gt;" just as "greater than" does.
    ''' </summary>
    Public Function NumericFilterVal(ByVal Filter As String) As String
        Select Case Filter
            Case "equals"
                Return "="
            ' The phrase must read "does not equals" exactly; "does not equal" falls through to
            ' Case Else and comes back unchanged.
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
            ' Any other text, such as a date phrase from the handler above, is returned as it is,
            ' so the result is an operator only for the six phrases listed.
            Case Else
                Return (Filter)
        End Select
    End Function

End Class

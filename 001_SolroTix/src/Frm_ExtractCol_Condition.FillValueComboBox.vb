' Fills eight value combo boxes on a condition form with the distinct values of a chosen column,
' and turns the phrases picked in operator lists into SQL comparison text. FillValueComboBox picks
' its data path from Svr_sCAAT_Active: one path runs a query through Svr_FillDataset against the
' table named in Svr_gReTblNo, the other opens the Excel workbook at path s through the ACE OLEDB
' provider and reads the sheet or range named by tabname. Each slot idx from 1 to 8 has its own
' connection, adapter, dataset, SQL string and combo box, so refilling one slot leaves the other
' slots bound as they were. ReplaceChars, NumericFilterVal and DateFilterVal only map strings to
' strings, and Option Compare Text makes the Select Case matches in the two filter functions
' ignore letter case.
Option Compare Text

Imports System.Data.OleDb

Partial Public Class Frm_ExtractCol_Condition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebinds combo box CboValue&lt;idx&gt; to a one-column table of the distinct values of
    ''' fldname, sorted ascending, and replaces that slot's pzdt and pzStrSQL fields on every call.
    ''' An idx outside 1 to 8 matches no Case, so nothing is queried or rebound.
    ''' </summary>
    Private Sub FillValueComboBox(ByVal Type As String, ByVal idx As Integer, ByVal fldname As String)
        ' Doubles each closing bracket so that the name stays inside the [..] quoting of the SQL
        ' below; for example a column Amt]x becomes [Amt]]x] in the query text.
        Dim fldSql As String = Replace(fldname, "]", "]]")

        ' Svr_sCAAT_Active is compared with True and then with False, so exactly one of the two
        ' branches runs.
        If Svr_sCAAT_Active = True Then

            ' The eight Case blocks differ only in the numbered fields and combo box they touch,
            ' so a change to one slot's query or binding has to be repeated in all eight.
            Select Case idx
                Case 1
                    pzdt1 = New DataSet
                    ' DISTINCT with ORDER BY on the same column lists each value once, in
                    ' ascending order, which is the list the user picks a condition value from.
                    pzStrSQL1 = "SELECT distinct [" & fldSql & "] FROM [" & Svr_gReTblNo & "] order by [" & fldSql & "] Asc"

                    pzdt1 = Svr_FillDataset(pzStrSQL1, CommandType.Text, Nothing)

                    With CboValue1
                        ' The old binding is dropped before the new table is attached, so the
                        ' combo box reads the new table's columns rather than keeping items from
                        ' the previous field.
                        .DataSource = Nothing
                        ' BeginUpdate and EndUpdate stop the control from redrawing while its data
                        ' source and display member are swapped, so it repaints once at the end.
                        .BeginUpdate()
                        .DataSource = pzdt1.Tables(0)
                        ' DisplayMember takes the unescaped fldname because the result column
                        ' carries the real field name, not the doubled-bracket form used in the
                        ' SQL text.
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn1.Close()

                Case 2
                    pzdt2 = New DataSet
                    pzStrSQL2 = "SELECT distinct [" & fldSql & "] FROM [" & Svr_gReTblNo & "]  order by [" & fldSql & "] Asc"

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
                    pzStrSQL3 = "SELECT distinct [" & fldSql & "] FROM [" & Svr_gReTblNo & "]  order by [" & fldSql & "] Asc"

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
                    pzStrSQL4 = "SELECT distinct [" & fldSql & "] FROM [" & Svr_gReTblNo & "]  order by [" & fldSql & "] Asc"

                    pzdt4 = Svr_FillDataset(pzStrSQL4, CommandType.Text, Nothing)

                    With CboValue4
                        .DataSource = Nothing
                        ' Only slot 4 also clears Items, and that call has to come after
                        ' DataSource is set to Nothing, because WinForms refuses to clear Items
                        ' while a data source is bound.
                        .Items.Clear()
                        .BeginUpdate()
                        .DataSource = pzdt4.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn4.Close()

                Case 5
                    pzdt5 = New DataSet
                    pzStrSQL5 = "SELECT distinct [" & fldSql & "] FROM [" & Svr_gReTblNo & "]  order by [" & fldSql & "] Asc"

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
                    pzStrSQL6 = "SELECT distinct [" & fldSql & "] FROM [" & Svr_gReTblNo & "]  order by [" & fldSql & "] Asc"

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
                    pzStrSQL7 = "SELECT distinct [" & fldSql & "] FROM [" & Svr_gReTblNo & "]  order by [" & fldSql & "] Asc"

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
                    pzStrSQL8 = "SELECT distinct [" & fldSql & "] FROM [" & Svr_gReTblNo & "]  order by [" & fldSql & "] Asc"

                    pzdt8 = Svr_FillDataset(pzStrSQL8, CommandType.Text, Nothing)

                    With CboValue8
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt8.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With
                    pzconn8.Close()

            End Select

        ElseIf Svr_sCAAT_Active = False Then

            ' In this branch the pzconn field for the chosen slot must already hold a connection
            ' object, since its State is read before anything else and a Nothing reference would
            ' throw here.
            Select Case idx
                Case 1
                    ' An open connection is closed and replaced by a fresh OleDbConnection,
                    ' because ConnectionString cannot be assigned while a connection is open.
                    If pzconn1.State = ConnectionState.Open Then
                        pzconn1.Close()
                        pzconn1 = Nothing
                        pzconn1 = New OleDbConnection
                    End If
                    ' HDR=YES makes the provider treat the first row of the sheet as column names,
                    ' which is why fldname can be used as a column in the query and as the display
                    ' member.
                    pzconn1.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn1.Open()
                    pzdt1 = New DataSet

                    ' tabname is bracket-quoted as given, without the bracket doubling applied to
                    ' the field name.
                    pzStrSQL1 = "SELECT distinct [" & fldSql & "] FROM [" & tabname & "] order by [" & fldSql & "] Asc"

                    pzda1 = New OleDbDataAdapter(pzStrSQL1, pzconn1)
                    ' Fill runs on a connection that is already open, and in that case the adapter
                    ' leaves it open, so the Close after the binding is what releases the
                    ' workbook.
                    pzda1.Fill(pzdt1)

                    With CboValue1
                        .DataSource = Nothing
                        .BeginUpdate()
                        .DataSource = pzdt1.Tables(0)
                        .DisplayMember = fldname
                        .EndUpdate()
                    End With

                    ' The connection is closed right after the combo box is bound; the filled
                    ' DataSet stays usable without it.
                    pzconn1.Close()

                Case 2
                    If pzconn2.State = ConnectionState.Open Then
                        pzconn2.Close()
                        pzconn2 = Nothing
                        pzconn2 = New OleDbConnection
                    End If
                    pzconn2.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn2.Open()
                    pzdt2 = New DataSet

                    pzStrSQL2 = "SELECT distinct [" & fldSql & "] FROM [" & tabname & "]  order by [" & fldSql & "] Asc"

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
                    pzconn3.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn3.Open()
                    pzdt3 = New DataSet

                    pzStrSQL3 = "SELECT distinct [" & fldSql & "] FROM [" & tabname & "]  " & "order by [" & fldSql & "] Asc"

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
                    pzconn4.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn4.Open()
                    pzdt4 = New DataSet

                    pzStrSQL4 = "SELECT distinct [" & fldSql & "] FROM [" & tabname & "]  order by [" & fldSql & "] Asc"

                    pzda4 = New OleDbDataAdapter(pzStrSQL4, pzconn4)
                    pzda4.Fill(pzdt4)

                    With CboValue4
                        .DataSource = Nothing
                        .Items.Clear()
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
                    pzconn5.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn5.Open()
                    pzdt5 = New DataSet

                    pzStrSQL5 = "SELECT distinct [" & fldSql & "] FROM [" & tabname & "]  " & "order by [" & fldSql & "] Asc"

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
                    pzconn6.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn6.Open()
                    pzdt6 = New DataSet

                    pzStrSQL6 = "SELECT distinct [" & fldSql & "] FROM [" & tabname & "]  " & "order by [" & fldSql & "] Asc"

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
                    pzconn7.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn7.Open()
                    pzdt7 = New DataSet

                    pzStrSQL7 = "SELECT distinct [" & fldSql & "] FROM [" & tabname & "]  " & "order by [" & fldSql & "] Asc"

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
                    pzconn8.ConnectionString = "Provider=Microsoft.Ace.OLEDB.12.0;Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                    pzconn8.Open()
                    pzdt8 = New DataSet

                    pzStrSQL8 = "SELECT distinct [" & fldSql & "] FROM [" & tabname & "]  " & "order by [" & fldSql & "] Asc"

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
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Removes every occurrence of the suffixes " (N)", " (C)", " (D)" and " (S)" anywhere in
    ''' fldname, for example "Amount (N)" becomes "Amount". String.Replace is an ordinal match, so
    ''' Option Compare Text does not apply here: " (n)" in lower case is kept. A Nothing argument
    ''' throws on the first Replace.
    ''' </summary>
    Public Function ReplaceChars(ByVal fldname As String) As String
        ' Each suffix is matched with its leading space, so "Code(N)" with no space before the
        ' bracket is returned unchanged.
        fldname = fldname.Replace(" (N)", "")
        fldname = fldname.Replace(" (C)", "")
        fldname = fldname.Replace(" (D)", "")
        fldname = fldname.Replace(" (S)", "")
        Return fldname.ToString()
    End Function


#Region "Numeric"
    ''' <summary>
    ''' Maps a spelled-out comparison phrase to its SQL operator, for example "Greater Than" returns
    ''' "&gt;" because Option Compare Text makes the match ignore case. The phrase must match word
    ''' for word, including the spelling "does not equals".
    ''' </summary>
    Public Function NumericFilterVal(ByVal Filter As String) As String
        Select Case Filter
            Case "equals"
                NumericFilterVal = "="
            Case "does not equals"
                NumericFilterVal = "<>"

            Case "less than"
                NumericFilterVal = "<"

            Case "less than or equals"
                NumericFilterVal = "<="
            Case "greater than"
                NumericFilterVal = ">"
            Case "greater than or equals"
                NumericFilterVal = ">="
            Case Else
                ' Any phrase that is not listed, including an empty string, is returned as it came
                ' in, so a value that is already an operator such as ">=" passes straight through.
                NumericFilterVal = Filter
        End Select

    End Function
#End Region

#Region "Date"

    ''' <summary>
    ''' Maps a date phrase to either a plain SQL operator or a ready-made comparison fragment that
    ''' uses T-SQL date functions. Every key starts with a non-breaking space (ChrW 160) and joins
    ''' its words with it, so a caller has to pass the phrase in that form; "this week" written with
    ''' ordinary spaces falls to Case Else and comes back unchanged.
    ''' </summary>
    Private Function DateFilterVal(ByVal p1 As String) As String
        Const nbsp As String = ChrW(160)
        ' DATEDIFF(wk,0,getdate()) counts whole weeks from day 0 up to today, and DATEADD adds
        ' them back to day 0, which gives the first day of the current week.
        Dim thisweek = " DATEADD(wk, DATEDIFF(wk,0,getdate()), 0) "
        ' Adding the same week count to day 7 instead of day 0 lands one week later, at the start
        ' of next week; using day 14 in nextweek2 lands at the start of the week after that.
        Dim nextweek = " DATEADD(wk, DATEDIFF(wk,0,getdate()), 7) "
        ' Counting weeks from day 7 yields one week fewer, so adding that count to day 0 gives the
        ' start of the previous week.
        Dim lastweek = " DATEADD(wk, DATEDIFF(wk,7,getdate()), 0) "
        Dim nextweek2 = " DATEADD(wk, DATEDIFF(wk,0,getdate()), 14) "

        ' Matching ignores case under Option Compare Text, but the non-breaking spaces in each key
        ' have to be present exactly as written.
        Select Case p1

            Case nbsp & "equals"
                DateFilterVal = "="
            Case nbsp & "does" & nbsp & "not" & nbsp & "equals"
                DateFilterVal = "<>"
            Case nbsp & "less" & nbsp & "than"
                DateFilterVal = "<"
            Case nbsp & "less" & nbsp & "than" & nbsp & "or" & nbsp & "equals"
                DateFilterVal = "<="
            Case nbsp & "greater" & nbsp & "than"
                DateFilterVal = ">"
            Case nbsp & "greater" & nbsp & "than" & nbsp & "or" & nbsp & "equals"
                DateFilterVal = ">="

            Case nbsp & "tomorrow"
                DateFilterVal = "=(getdate()+1)"
            Case nbsp & "today"
                DateFilterVal = "=(getdate())"
            Case nbsp & "yesterday"
                DateFilterVal = "=(getdate()-1)"

            Case nbsp & "next" & nbsp & "week"
                ' The week phrases return a fragment that holds both week-start expressions, each
                ' preceded by its own operator, rather than a single operator.
                DateFilterVal = "<= " & nextweek & " > " & nextweek2 & ""
            Case nbsp & "this" & nbsp & "week"
                DateFilterVal = "<= " & thisweek & " > " & nextweek & ""
            Case nbsp & "last" & nbsp & "week"
                DateFilterVal = ">= " & lastweek & " > " & thisweek & ""

            Case nbsp & "next" & nbsp & "month"
                ' The month, quarter and year phrases return an equality against a T-SQL
                ' expression evaluated from getdate(), so the result depends on the server's
                ' current date when the query runs.
                DateFilterVal = "=month(getdate()+1)"
            Case nbsp & "this" & nbsp & "month"
                DateFilterVal = "=month(getdate())"
            Case nbsp & "last" & nbsp & "month"
                DateFilterVal = "=month(getdate()-1)"


            Case nbsp & "next" & nbsp & "quarter"
                DateFilterVal = "=DatePart(q,getdate()+1)"
            Case nbsp & "this" & nbsp & "quarter"
                DateFilterVal = "=DatePart(q,getdate())"
            Case nbsp & "last" & nbsp & "quarter"
                DateFilterVal = "=DatePart(q,getdate()-1)"

            Case nbsp & "next" & nbsp & "year"
                DateFilterVal = "=DatePart(year,getdate())+1"
            Case nbsp & "this" & nbsp & "year"
                DateFilterVal = "=DatePart(year,getdate())"
            Case nbsp & "last" & nbsp & "year"
                DateFilterVal = "=DatePart(year,getdate())-1"

            ' Named quarters return only the quarter number as an equality, for example quarter 3
            ' returns "=3".
            Case nbsp & "quarter" & nbsp & "1"
                DateFilterVal = "=1"
            Case nbsp & "quarter" & nbsp & "2"
                DateFilterVal = "=2"
            Case nbsp & "quarter" & nbsp & "3"
                DateFilterVal = "=3"
            Case nbsp & "quarter" & nbsp & "4"
                DateFilterVal = "=4"


            ' Month names return the month number as an equality, from "=1" for january up to
            ' "=12" for december.
            Case nbsp & "january"
                DateFilterVal = "=1"
            Case nbsp & "february"
                DateFilterVal = "=2"
            Case nbsp & "march"
                DateFilterVal = "=3"
            Case nbsp & "april"
                DateFilterVal = "=4"
            Case nbsp & "may"
                DateFilterVal = "=5"
            Case nbsp & "june"
                DateFilterVal = "=6"
            Case nbsp & "july"
                DateFilterVal = "=7"
            Case nbsp & "august"
                DateFilterVal = "=8"
            Case nbsp & "september"
                DateFilterVal = "=9"
            Case nbsp & "october"
                DateFilterVal = "=10"
            Case nbsp & "november"
                DateFilterVal = "=11"
            Case nbsp & "december"
                DateFilterVal = "=12"

            Case Else
                ' Unlisted phrases, including ones typed with ordinary spaces, are returned
                ' unchanged.
                DateFilterVal = p1
        End Select

    End Function

#End Region

End Class

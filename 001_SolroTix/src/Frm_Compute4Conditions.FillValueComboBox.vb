' Loads the distinct values of one spreadsheet column into a pair of value combo boxes, and turns
' filter phrases into SQL comparison text. FillValueComboBox reads the workbook path s and the
' sheet name tabname from form fields. It keeps a separate connection, adapter, query string and
' DataSet for each condition slot from 1 to 8, so refilling one slot leaves the other slots' data
' in place. ReplaceChars strips parenthesised one-letter suffixes from column labels.
' NumericFilterVal and DateFilterVal map the labels a user picks to operators or date expressions.
' Option Compare Text makes every string Select Case here case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports WinCer

Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' idx picks the slot. Any value outside 1 to 8 matches no Case, so the method returns without
    ''' touching a control. fldname must be a header in the sheet's first row, because the same text
    ''' names the queried column and becomes the DisplayMember.
    ''' </summary>
    Private Sub FillValueComboBox(ByVal Type As String, ByVal idx As Integer, ByVal fldname As String)
        Select Case idx
            Case 1
                ' The connection field must already hold an object, since its State is read before
                ' it is reassigned. An open connection is closed before it is replaced, for
                ' example one left open when an earlier Fill threw before reaching the Close at
                ' the end of this case.
                If Not pzconn1.State = ConnectionState.Open Then
                    pzconn1 = Nothing
                    pzconn1 = New OleDbConnection()
                Else
                    pzconn1.Close()
                    pzconn1 = Nothing
                    pzconn1 = New OleDbConnection()
                End If
                ' ACE OLEDB in Excel 12.0 mode reads the workbook at path s. HDR=YES treats the
                ' first sheet row as column names, which is what lets the query refer to the
                ' column by fldname.
                pzconn1.ConnectionString = _
                  "Provider=Microsoft.Ace.OLEDB.12.0;" & _
                  "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""
                pzconn1.Open()

                ' A new DataSet on each call means Tables(0) holds only this query's rows and
                ' never rows from an earlier fill of the slot.
                pzdt1 = New DataSet()

                ' The square brackets let column and sheet names contain spaces. DISTINCT with
                ' ORDER BY gives each value once in ascending order: a column holding 5, 3, 5
                ' yields two rows, 3 then 5. The result has exactly one column, named fldname.
                pzStrSQL1 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "] order by [" & fldname & "] Asc"

                ' Fill runs on the connection opened above. Because the adapter finds the
                ' connection already open, it leaves it open, which is why this case ends with an
                ' explicit Close.
                pzda1 = New OleDbDataAdapter(pzStrSQL1, pzconn1)
                ' Fill the dataset.
                pzda1.Fill(pzdt1)
                With Me.CboValue1
                    ' Unbinding first detaches the previous table before the new one is attached.
                    ' BeginUpdate and EndUpdate hold off repainting while the list is rebuilt.
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt1.Tables(0)
                    ' DisplayMember is set after DataSource and names the only column in the
                    ' result, so each item shows the raw cell value. An empty result binds an
                    ' empty list.
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                ' The between-value combo is bound to the very same DataTable. On one form, both
                ' controls then share one CurrencyManager from the form's BindingContext, so
                ' changing the position in one changes it in the other.
                With Me.Cbo_BW_Value1
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt1.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With

                ' The bound table keeps its rows in memory after the connection closes, so both
                ' combos still show their items.
                pzconn1.Close()

            ' Slots 2 to 8 repeat slot 1 with their own fields and combo pair. A change to the
            ' connection string or query has to be made in every case.
            Case 2
                If Not pzconn2.State = ConnectionState.Open Then
                    pzconn2 = Nothing
                    pzconn2 = New OleDbConnection()
                Else
                    pzconn2.Close()
                    pzconn2 = Nothing
                    pzconn2 = New OleDbConnection()
                End If
                pzconn2.ConnectionString = _
                  "Provider=Microsoft.Ace.OLEDB.12.0;" & _
                  "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

                pzconn2.Open()
                pzdt2 = New DataSet()

                pzStrSQL2 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "]  order by [" & fldname & "] Asc"

                pzda2 = New OleDbDataAdapter(pzStrSQL2, pzconn2)
                ' Fill the dataset.
                pzda2.Fill(pzdt2)
                With Me.CboValue2
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt2.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                With Me.Cbo_BW_Value2
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt2.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With

                pzconn2.Close()

            Case 3
                If Not pzconn3.State = ConnectionState.Open Then
                    pzconn3 = Nothing
                    pzconn3 = New OleDbConnection()
                Else
                    pzconn3.Close()
                    pzconn3 = Nothing
                    pzconn3 = New OleDbConnection()
                End If
                pzconn3.ConnectionString = _
                  "Provider=Microsoft.Ace.OLEDB.12.0;" & _
                  "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

                pzconn3.Open()
                pzdt3 = New DataSet()
                pzStrSQL3 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "]  order by [" & fldname & "] Asc"

                pzda3 = New OleDbDataAdapter(pzStrSQL3, pzconn3)
                ' Fill the dataset.
                pzda3.Fill(pzdt3)
                With Me.CboValue3
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt3.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                With Me.Cbo_BW_Value3
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt3.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With

                pzconn3.Close()

            Case 4
                If Not pzconn4.State = ConnectionState.Open Then
                    pzconn4 = Nothing
                    pzconn4 = New OleDbConnection()
                Else
                    pzconn4.Close()
                    pzconn4 = Nothing
                    pzconn4 = New OleDbConnection()
                End If
                pzconn4.ConnectionString = _
                  "Provider=Microsoft.Ace.OLEDB.12.0;" & _
                  "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

                pzconn4.Open()
                pzdt4 = New DataSet()
                pzStrSQL4 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "]  order by [" & fldname & "] Asc"

                pzda4 = New OleDbDataAdapter(pzStrSQL4, pzconn4)
                ' Fill the dataset.
                pzda4.Fill(pzdt4)
                With Me.CboValue4
                    .DataSource = Nothing
                    ' Items.Clear is allowed here only because DataSource was set to Nothing on
                    ' the line before. On a data-bound ComboBox it throws an ArgumentException, so
                    ' these two lines must stay in this order.
                    .Items.Clear()
                    .BeginUpdate()
                    .DataSource = pzdt4.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                With Me.Cbo_BW_Value4
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt4.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                pzconn4.Close()

            Case 5
                If Not pzconn5.State = ConnectionState.Open Then
                    pzconn5 = Nothing
                    pzconn5 = New OleDbConnection()
                Else
                    pzconn5.Close()
                    pzconn5 = Nothing
                    pzconn5 = New OleDbConnection()
                End If
                pzconn5.ConnectionString = _
                  "Provider=Microsoft.Ace.OLEDB.12.0;" & _
                  "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

                pzconn5.Open()
                pzdt5 = New DataSet()
                pzStrSQL5 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "]  order by [" & fldname & "] Asc"

                pzda5 = New OleDbDataAdapter(pzStrSQL5, pzconn5)
                ' Fill the dataset.
                pzda5.Fill(pzdt5)
                With Me.CboValue5
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt5.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                With Me.Cbo_BW_Value5
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt5.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With

                pzconn5.Close()

            Case 6
                If Not pzconn6.State = ConnectionState.Open Then
                    pzconn6 = Nothing
                    pzconn6 = New OleDbConnection()
                Else
                    pzconn6.Close()
                    pzconn6 = Nothing
                    pzconn6 = New OleDbConnection()
                End If
                pzconn6.ConnectionString = _
                  "Provider=Microsoft.Ace.OLEDB.12.0;" & _
                  "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

                pzconn6.Open()
                pzdt6 = New DataSet()
                pzStrSQL6 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "]  order by [" & fldname & "] Asc"

                pzda6 = New OleDbDataAdapter(pzStrSQL6, pzconn6)
                ' Fill the dataset.
                pzda6.Fill(pzdt6)
                With Me.CboValue6
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt6.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                With Me.Cbo_BW_Value6
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt6.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With

                pzconn6.Close()

            Case 7
                If Not pzconn7.State = ConnectionState.Open Then
                    pzconn7 = Nothing
                    pzconn7 = New OleDbConnection()
                Else
                    pzconn7.Close()
                    pzconn7 = Nothing
                    pzconn7 = New OleDbConnection()
                End If
                pzconn7.ConnectionString = _
                  "Provider=Microsoft.Ace.OLEDB.12.0;" & _
                  "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

                pzconn7.Open()
                pzdt7 = New DataSet()
                pzStrSQL7 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "]  order by [" & fldname & "] Asc"

                pzda7 = New OleDbDataAdapter(pzStrSQL7, pzconn7)
                ' Fill the dataset.
                pzda7.Fill(pzdt7)
                With Me.CboValue7
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt7.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                With Me.Cbo_BW_Value7
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt7.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With

                pzconn7.Close()

            Case 8
                If Not pzconn8.State = ConnectionState.Open Then
                    pzconn8 = Nothing
                    pzconn8 = New OleDbConnection()
                Else
                    pzconn8.Close()
                    pzconn8 = Nothing
                    pzconn8 = New OleDbConnection()
                End If
                pzconn8.ConnectionString = _
                  "Provider=Microsoft.Ace.OLEDB.12.0;" & _
                  "Data Source=" & s & ";Extended Properties=""Excel 12.0;HDR=YES;"""

                pzconn8.Open()
                pzdt8 = New DataSet()

                pzStrSQL8 = "SELECT distinct [" & fldname & "] FROM [" & tabname & "]  order by [" & fldname & "] Asc"

                pzda8 = New OleDbDataAdapter(pzStrSQL8, pzconn8)
                ' Fill the dataset.
                pzda8.Fill(pzdt8)
                With Me.CboValue8
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt8.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With
                With Me.Cbo_BW_Value8
                    .DataSource = Nothing
                    .BeginUpdate()
                    .DataSource = pzdt8.Tables(0)
                    .DisplayMember = fldname
                    .EndUpdate()
                End With

                pzconn8.Close()

        End Select
    End Sub

    ''' <summary>
    ''' Removes every occurrence of " (N)", " (C)", " (D)" and " (S)", so "Amount (N)" becomes
    ''' "Amount". String.Replace is an ordinal .NET call and ignores Option Compare Text, so " (n)"
    ''' is left in place. A Nothing argument throws on the first Replace.
    ''' </summary>
    Public Function ReplaceChars(ByVal fldname As String) As String

        fldname = fldname.Replace(" (N)", "")
        fldname = fldname.Replace(" (C)", "")
        fldname = fldname.Replace(" (D)", "")
        fldname = fldname.Replace(" (S)", "")

        Return fldname.ToString()

    End Function

    ''' <summary>
    ''' Maps a numeric condition phrase, written with ordinary spaces, to its SQL operator. Because
    ''' of Option Compare Text, "Less Than" matches "less than". Any other text, including an
    ''' operator such as "&gt;=" itself, comes back unchanged, and "between" comes back as the
    ''' keyword.
    ''' </summary>
    Public Function NumericFilterVal(ByVal Filter As String) As String
        Select Case Filter
            Case "equals"
                Return ("=")
            Case "does not equals"
                Return ("<>")
            Case "less than"
                Return ("<")
            Case "less than or equals"
                Return ("<=")
            Case "greater than"
                Return (">")
            Case "greater than or equals"
                Return (">=")
            Case "between"
                Return ("between")
            Case Else
                Return (Filter)
        End Select
    End Function

    ''' <summary>
    ''' Works like NumericFilterVal, but every label except "between" must start with a non-breaking
    ''' space, ChrW(160), and use one between words. " today" typed with an ordinary space misses
    ''' every Case and returns unchanged through Case Else.
    ''' </summary>
    Private Function DateFilterVal(ByVal p1 As String) As String
        ' These four bounds are SQL text, evaluated by the database and not here. Let N be
        ' DATEDIFF(wk,0,getdate()), and let W be day 0 plus N weeks. A third argument of 7 or 14
        ' shifts the base, giving W+7 and W+14 days. Counting weeks from day 7 gives N−1, so the
        ' third string is W−7.
        Dim week_cYearToDate_1begin As String = " DATEADD(wk, DATEDIFF(wk,0,getdate()), 0) "
        Dim week_cYearToDate_1 As String = " DATEADD(wk, DATEDIFF(wk,0,getdate()), 7) "
        Dim week_cYearToDate_1bb As String = " DATEADD(wk, DATEDIFF(wk,7,getdate()), 0) "
        Dim week_cYearToDate_2 As String = " DATEADD(wk, DATEDIFF(wk,0,getdate()), 14) "

        Select Case p1
            Case ChrW(160) & "equals"
                Return ("=")
            Case ChrW(160) & "does" & ChrW(160) & "not" & ChrW(160) & "equals"
                Return ("<>")
            Case ChrW(160) & "less" & ChrW(160) & "than"
                Return ("<")
            Case ChrW(160) & "less" & ChrW(160) & "than" & ChrW(160) & "or" & ChrW(160) & "equals"
                Return ("<=")
            Case ChrW(160) & "greater" & ChrW(160) & "than"
                Return (">")
            Case ChrW(160) & "greater" & ChrW(160) & "than" & ChrW(160) & "or" & ChrW(160) & "equals"
                Return (">=")
            ' Relative days add or subtract 1 from getdate(), which in SQL Server date arithmetic
            ' is a one-day offset, so "tomorrow" compares against now plus one day.
            Case ChrW(160) & "tomorrow"
                Return ("=(getdate()+1)")
            Case ChrW(160) & "today"
                Return ("=(getdate())")
            Case ChrW(160) & "yesterday"
                Return ("=(getdate()-1)")
            Case ChrW(160) & "next" & ChrW(160) & "week"
                ' Each week label returns both of its bounds in one fragment. "next week" carries
                ' W+7 and W+14, "this week" carries W and W+7, and "last week" carries W−7 and W.
                Return ("<= " & week_cYearToDate_1 & " > " & week_cYearToDate_2 & "")
            Case ChrW(160) & "this" & ChrW(160) & "week"
                Return ("<= " & week_cYearToDate_1begin & " > " & week_cYearToDate_1 & "")
            Case ChrW(160) & "last" & ChrW(160) & "week"
                Return (">= " & week_cYearToDate_1bb & " > " & week_cYearToDate_1begin & "")
            Case ChrW(160) & "next" & ChrW(160) & "month"
                ' Month, quarter and year labels compare against a number computed from getdate().
                ' month() returns 1 to 12, DatePart(q, ...) returns 1 to 4 and DatePart(year, ...)
                ' returns the year. For a current year Y, "next year" yields Y+1 and "last year"
                ' yields Y−1.
                Return ("=month(getdate()+1)")
            Case ChrW(160) & "this" & ChrW(160) & "month"
                Return ("=month(getdate())")
            Case ChrW(160) & "last" & ChrW(160) & "month"
                Return ("=month(getdate()-1)")

            Case ChrW(160) & "next" & ChrW(160) & "quarter"
                Return ("=DatePart(q,getdate()+1)")
            Case ChrW(160) & "this" & ChrW(160) & "quarter"
                Return ("=DatePart(q,getdate())")
            Case ChrW(160) & "last" & ChrW(160) & "quarter"
                Return ("=DatePart(q,getdate()-1)")

            Case ChrW(160) & "next" & ChrW(160) & "year"
                Return ("=DatePart(year,getdate())+1")
            Case ChrW(160) & "this" & ChrW(160) & "year"
                Return ("=DatePart(year,getdate())")
            Case ChrW(160) & "last" & ChrW(160) & "year"
                Return ("=DatePart(year,getdate())-1")

            ' Fixed quarters and months return only "=n": quarters give 1 to 4, and months give 1
            ' for January up to 12 for December. The fragment carries no column or date function,
            ' only the number.
            Case ChrW(160) & "quarter" & ChrW(160) & "1"
                Return ("=1")
            Case ChrW(160) & "quarter" & ChrW(160) & "2"
                Return ("=2")
            Case ChrW(160) & "quarter" & ChrW(160) & "3"
                Return ("=3")
            Case ChrW(160) & "quarter" & ChrW(160) & "4"
                Return ("=4")

            Case ChrW(160) & "january"
                Return ("=1")
            Case ChrW(160) & "february"
                Return ("=2")
            Case ChrW(160) & "march"
                Return ("=3")
            Case ChrW(160) & "april"
                Return ("=4")
            Case ChrW(160) & "may"
                Return ("=5")
            Case ChrW(160) & "june"
                Return ("=6")
            Case ChrW(160) & "july"
                Return ("=7")
            Case ChrW(160) & "august"
                Return ("=8")
            Case ChrW(160) & "september"
                Return ("=9")
            Case ChrW(160) & "october"
                Return ("=10")
            Case ChrW(160) & "november"
                Return ("=11")
            Case ChrW(160) & "december"
                Return ("=12")

            ' "between" has no leading non-breaking space, so it matches only in this plain
            ' spelling, ignoring case. It returns as the keyword, just as any unmatched label
            ' returns as itself.
            Case "between"
                Return ("between")
            Case Else
                Return (p1)
        End Select
    End Function
End Class

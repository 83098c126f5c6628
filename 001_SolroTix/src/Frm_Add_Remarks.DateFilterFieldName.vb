' Turns a filter label into a text fragment for a WHERE clause. DateFilterVal maps labels that
' begin with a space to SQL Server operators or getdate() expressions. DateFilterFieldName builds
' a whole Access-style condition on a bracketed date column. StringFilterVal builds LIKE or NULL
' tests on a bracketed text column. The three functions share no state, can be called in any
' order, and return their label argument unchanged when no case matches. Option Compare Text makes
' each Select Case ignore letter case, so "Today" picks the same branch as "today".
Option Compare Text
Imports System.Data.SqlClient
Partial Public Class Frm_Add_Remarks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives only the operator-and-value half of a condition: each matched result starts with a
    ''' comparison operator, so the column name has to come before it.
    ''' </summary>
    Private Function DateFilterVal(ByVal p1 As String) As String
        ' If DATEDIFF(wk,0,getdate()) is n, these four values are n weeks after days 0, 7, 7 and
        ' 14. DATEDIFF from day 7 counts one week fewer, so LastWeekStart lands 7 days before
        ' ThisWeekStart, and ThisWeekEnd and NextWeekEnd land 7 and 14 days after it.
        Dim ThisWeekStart As String = " DATEADD(wk, DATEDIFF(wk,0,getdate()), 0) "
        Dim ThisWeekEnd As String = " DATEADD(wk, DATEDIFF(wk,0,getdate()), 7) "
        Dim LastWeekStart As String = " DATEADD(wk, DATEDIFF(wk,7,getdate()), 0) "
        Dim NextWeekEnd As String = " DATEADD(wk, DATEDIFF(wk,0,getdate()), 14) "
        Select Case p1
            ' Every label here starts with a space. A plain "equals" has no space, so it falls to
            ' Case Else and comes back unchanged.
            Case " equals"
                Return "="
            Case " does not equals"
                Return "<>"
            Case " less than"
                Return "<"
            Case " less than or equals"
                Return "<="
            Case " greater than"
                Return ">"
            Case " greater than or equals"
                Return ">="
            Case " tomorrow"
                Return "=(getdate()+1)"
            Case " today"
                Return "=(getdate())"
            Case " yesterday"
                Return "=(getdate()-1)"
            Case " next week"
                ' The three week cases put two operators around the week bounds in one string and
                ' return that string as it is.
                Return "<= " & ThisWeekEnd & " > " & NextWeekEnd & ""
            Case " this week"
                Return "<= " & ThisWeekStart & " > " & ThisWeekEnd & ""
            Case " last week"
                Return ">= " & LastWeekStart & " > " & ThisWeekStart & ""

            ' The month, quarter and year cases compare against a number that the server works out
            ' from getdate() when the query runs.
            Case " next month"
                Return "=month(getdate()+1)"
            Case " this month"
                Return "=month(getdate())"
            Case " last month"
                Return "=month(getdate()-1)"

            Case " next quarter"
                Return "=DatePart(q,getdate()+1)"
            Case " this quarter"
                Return "=DatePart(q,getdate())"
            Case " last quarter"
                Return "=DatePart(q,getdate()-1)"


            Case " next year"
                Return "=DatePart(year,getdate())+1"
            Case " this year"
                Return "=DatePart(year,getdate())"
            Case " last year"
                Return "=DatePart(year,getdate())-1"


            ' The bare numbers carry no unit: " quarter 1" and " january" both give "=1", so the
            ' surrounding expression decides whether a quarter or a month is compared.
            Case " quarter 1"
                Return "=1"
            Case " quarter 2"
                Return "=2"
            Case " quarter 3"
                Return "=3"
            Case " quarter 4"
                Return "=4"
            Case " january"
                Return "=1"
            Case " february"
                Return "=2"
            Case " march"
                Return "=3"
            Case " april"
                Return "=4"
            Case " may"
                Return "=5"
            Case " june"
                Return "=6"
            Case " july"
                Return "=7"
            Case " august"
                Return "=8"
            Case " september"
                Return "=9"
            Case " october"
                Return "=10"
            Case " november"
                Return "=11"
            Case " december"
                Return "=12"
            ' Labels with no case, including labels without the leading space, are returned as
            ' given.
            Case Else
                Return p1
        End Select
    End Function
    ''' <summary>
    ''' Builds a complete condition on the column fldname. Only the six comparison cases use val;
    ''' every other case works out its bounds from now() inside the query.
    ''' </summary>
    Private Function DateFilterFieldName(ByVal fldname As String, ByVal p1 As String, ByVal val As Date) As String
        ' The weeks (Sundays) counted from day 0 are added to day -6, a Sunday, so ThisWeekStart
        ' is the Sunday that starts the current week and the others are 7 days apart.
        Dim ThisWeekStart As String = " DATEADD('ww', DATEDIFF('ww',0,now()), -6) "
        ' With n weeks counted, these start at days -6+7n, 1+7n, -6+7(n-1) and 8+7n. So
        ' ThisWeekEnd is 7 days after ThisWeekStart, NextWeekEnd is 14 days after it, and
        ' LastWeekStart is 7 days before it.
        Dim ThisWeekEnd As String = " DATEADD('ww', DATEDIFF('ww',0,now()), 1) "
        Dim LastWeekStart As String = " DATEADD('ww', DATEDIFF('ww',7,now()), -6) "
        Dim NextWeekEnd As String = " DATEADD('ww', DATEDIFF('ww',0,now()), 8) "
        ' Brackets let column names with spaces or reserved words appear in the condition.
        fldname = "[" & fldname & "]"
        Select Case p1
            Case "equals"
                ' Joining val to the string converts the Date with the current culture's date
                ' format, so the database has to read that same format back inside CDATE.
                Return " " & fldname & " = CDATE ( '" & val & "')"
            Case "does not equals"
                Return " " & fldname & " <> CDATE ( '" & val & "')"
            Case "less than"
                Return " " & fldname & " < CDATE ('" & val & "')"
            Case "less than or equals"
                Return " " & fldname & " <= CDATE ('" & val & "')"
            Case "greater than"
                Return " " & fldname & " > CDATE ('" & val & "')"
            Case "greater than or equals"
                Return " " & fldname & " >= CDATE ('" & val & "')"
            Case "tomorrow"
                ' DateAdd with 'y' adds whole days. Formatting as mm/dd/yyyy drops the time, so
                ' the range runs from tomorrow's midnight up to, but not including, the next
                ' midnight.
                Return " " & fldname & " >= format(dateadd('y',1,now()),'mm/dd/yyyy') AND " & fldname & " < format(dateadd('y',2,now()),'mm/dd/yyyy')"
            ' Each day filter has a lower and an upper bound, so it matches that one day only.
            Case "today"
                Return " " & fldname & " >= format(dateadd('y',0,now()),'mm/dd/yyyy') AND " & fldname & " < format(dateadd('y',1,now()),'mm/dd/yyyy')"
            Case "yesterday"
                Return " " & fldname & " >= format(dateadd('y',-1,now()),'mm/dd/yyyy') AND " & fldname & " < format(dateadd('y',0,now()),'mm/dd/yyyy')"
            Case "next week"
                ' The week ranges are half-open and touch end to end: last week is [LastWeekStart,
                ' ThisWeekStart), this week is [ThisWeekStart, ThisWeekEnd), next week is
                ' [ThisWeekEnd, NextWeekEnd).
                Return "" & fldname & ">= format(" & ThisWeekEnd & ",'mm/dd/yyyy') AND " & fldname & " < format(" & NextWeekEnd & ",'mm/dd/yyyy')"
            Case "this week"
                Return "" & fldname & ">= format(" & ThisWeekStart & ",'mm/dd/yyyy') AND " & fldname & " < format(" & ThisWeekEnd & ",'mm/dd/yyyy') "
            Case "last week"
                Return "" & fldname & ">= format(" & LastWeekStart & ",'mm/dd/yyyy') AND " & fldname & " < format(" & ThisWeekStart & ",'mm/dd/yyyy') "
            Case "next month"
                ' Only the month number is compared, so rows from any year match. In January,
                ' dateadd('m',-1,now()) falls in December, so "last month" becomes month(...)=12.
                Return "month(" & fldname & ")=month(dateadd('m',+1,now()))"
            Case "this month"
                Return "month(" & fldname & ")=month(now())"
            Case "last month"
                Return "month(" & fldname & ")=month(dateadd('m',-1,now()))"
            Case "next quarter"
                ' Shifting now() by a quarter before taking DatePart wraps at the year end: in
                ' quarter 4, "next quarter" compares against 1.
                Return "datepart('q'," & fldname & ")=DatePart('q',dateadd('q',1,now()))"
            Case "this quarter"
                Return "datepart('q'," & fldname & ")=DatePart('q',now())"
            Case "last quarter"
                Return "datepart('q'," & fldname & ")=DatePart('q',dateadd('q',-1,now()))"
            Case "next year"
                Return "year(" & fldname & ")=year(now())+1"
            Case "this year"
                Return "year(" & fldname & ")=year(now())"
            Case "last year"
                Return "year(" & fldname & ")=year(now())-1"
            Case "quarter 1"
                Return "datepart('q'," & fldname & ")=1"
            Case "quarter 2"
                Return "datepart('q'," & fldname & ")=2"
            Case "quarter 3"
                Return "datepart('q'," & fldname & ")=3"
            Case "quarter 4"
                Return "datepart('q'," & fldname & ")=4"
            Case "january"
                Return "month(" & fldname & ")=1"
            Case "february"
                Return "month(" & fldname & ")=2"
            Case "march"
                Return "month(" & fldname & ")=3"
            Case "april"
                Return "month(" & fldname & ")=4"
            Case "may"
                Return "month(" & fldname & ")=5"
            Case "june"
                Return "month(" & fldname & ")=6"
            Case "july"
                Return "month(" & fldname & ")=7"
            Case "august"
                Return "month(" & fldname & ")=8"
            Case "september"
                Return "month(" & fldname & ")=9"
            Case "october"
                Return "month(" & fldname & ")=10"
            Case "november"
                Return "month(" & fldname & ")=11"
            Case "december"
                Return "month(" & fldname & ")=12"

            ' These compare the day of the month only. In months shorter than the day asked for,
            ' such as day 31 in April, no row matches.
            Case "on day 1"
                Return "day(" & fldname & ")=1"
            Case "on day 2"
                Return "day(" & fldname & ")=2"
            Case "on day 3"
                Return "day(" & fldname & ")=3"
            Case "on day 4"
                Return "day(" & fldname & ")=4"
            Case "on day 5"
                Return "day(" & fldname & ")=5"
            Case "on day 6"
                Return "day(" & fldname & ")=6"
            Case "on day 7"
                Return "day(" & fldname & ")=7"
            Case "on day 8"
                Return "day(" & fldname & ")=8"
            Case "on day 9"
                Return "day(" & fldname & ")=9"
            Case "on day 10"
                Return "day(" & fldname & ")=10"
            Case "on day 11"
                Return "day(" & fldname & ")=11"
            Case "on day 12"
                Return "day(" & fldname & ")=12"
            Case "on day 13"
                Return "day(" & fldname & ")=13"
            Case "on day 14"
                Return "day(" & fldname & ")=14"
            Case "on day 15"
                Return "day(" & fldname & ")=15"
            Case "on day 16"
                Return "day(" & fldname & ")=16"
            Case "on day 17"
                Return "day(" & fldname & ")=17"
            Case "on day 18"
                Return "day(" & fldname & ")=18"
            Case "on day 19"
                Return "day(" & fldname & ")=19"
            Case "on day 20"
                Return "day(" & fldname & ")=20"
            Case "on day 21"
                Return "day(" & fldname & ")=21"
            Case "on day 22"
                Return "day(" & fldname & ")=22"
            Case "on day 23"
                Return "day(" & fldname & ")=23"
            Case "on day 24"
                Return "day(" & fldname & ")=24"
            Case "on day 25"
                Return "day(" & fldname & ")=25"
            Case "on day 26"
                Return "day(" & fldname & ")=26"
            Case "on day 27"
                Return "day(" & fldname & ")=27"
            Case "on day 28"
                Return "day(" & fldname & ")=28"
            Case "on day 29"
                Return "day(" & fldname & ")=29"
            Case "on day 30"
                Return "day(" & fldname & ")=30"
            Case "on day 31"
                Return "day(" & fldname & ")=31"

            Case "on sunday"
                ' These compare the weekday name produced inside the query with English day names.
                Return " WeekdayName(Weekday(" & fldname & ")) ='Sunday'"
            Case "on monday"
                Return "WeekdayName(Weekday(" & fldname & "))='Monday'"
            Case "on tuesday"
                Return "WeekdayName(Weekday(" & fldname & "))='Tuesday'"
            Case "on wednesday"
                Return "WeekdayName(Weekday(" & fldname & "))='Wednesday'"
            Case "on thursday"
                Return "WeekdayName(Weekday(" & fldname & "))='Thursday'"
            Case "on friday"
                Return "WeekdayName(Weekday(" & fldname & "))='Friday'"
            Case "on saturday"
                Return "WeekdayName(Weekday(" & fldname & "))='Saturday'"
            ' An unknown label is returned as given, not as a condition.
            Case Else
                Return p1
        End Select
    End Function
    ''' <summary>
    ''' Builds a LIKE, NOT LIKE or NULL test on a bracketed column. The value is put into the query
    ''' text as a quoted literal.
    ''' </summary>
    Private Function StringFilterVal(ByVal fldname As String, ByVal fldval As String, filter As String) As String
        fldname = "[" & fldname & "]"
        ' Doubling single quotes keeps the value inside its literal: it's becomes it''s.
        fldval = Replace(fldval, "'", "''")
        Select Case filter
            Case "equals"
                ' In Visual Basic, a string compared with = to Nothing is also equal when it is
                ' empty, so "" gives "[col] IS NULL" just as Nothing does.
                If fldval = Nothing Then
                    Return fldname & " IS NULL"
                Else
                    ' No wildcards are added here, but any % or _ already in the value still acts
                    ' as a LIKE wildcard.
                    Return fldname & " LIKE '" & fldval & "'"
                End If
            Case "does not equals"
                If fldval = Nothing Then
                    Return fldname & " IS NOT NULL"
                Else
                    Return fldname & " NOT LIKE '" & fldval & "'"
                End If
            Case "contains"
                ' An empty value gives LIKE '%%', which matches every non-null row.
                Return fldname & " LIKE '%" & fldval & "%'"
            Case "does not contains"
                Return fldname & " NOT LIKE '%" & fldval & "%'"
            Case "begins with"
                Return fldname & " LIKE '" & fldval & "%'"
            Case "does not begins with"
                Return fldname & " NOT LIKE '" & fldval & "%'"
            Case "ends with"
                Return fldname & " LIKE '%" & fldval & "'"
            Case "does not ends with"
                Return fldname & " NOT LIKE '%" & fldval & "'"
            Case Else
                ' For an unknown filter, the filter text itself is returned, without the column
                ' name or value.
                Return filter
        End Select
    End Function

End Class

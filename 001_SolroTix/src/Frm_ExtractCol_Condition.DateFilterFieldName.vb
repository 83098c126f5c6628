' Turns the choices on this filter form into SQL WHERE fragments: conditions on date columns built
' from phrases such as "last week" or "on day 5", text-match conditions built from a value and an
' operator, and the AND/OR connector for each of eight condition rows. Option Compare Text makes
' every Select Case on a phrase case-insensitive. Each fragment builder wraps the field name in
' brackets, and returns its phrase argument unchanged when the phrase is not recognized. The same
' partial class also handles the help button and the eight value combo boxes.
Option Compare Text
Partial Public Class Frm_ExtractCol_Condition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a condition on a date column from the operator phrase p1. Only the six comparison
    ''' phrases use val; the relative phrases call now() inside the query, and the fixed phrases
    ''' test a single part of the date.
    ''' </summary>
    Private Function DateFilterFieldName(ByVal fldname As String, ByVal p1 As String, ByVal val As Date) As String
        ' These week strings are date expressions evaluated by the database when the query runs,
        ' so now() is read there, not in .NET. The weeks (Sundays) counted from day 0 are added to
        ' the base day -6, a Sunday, so thisweek is the Sunday that starts the current week; the
        ' bases 1 and 8 give nextweek and nextweek2, one and two weeks later.
        Dim thisweek As String = " DATEADD('ww', DATEDIFF('ww',0,now()), -6) "
        Dim nextweek As String = " DATEADD('ww', DATEDIFF('ww',0,now()), 1) "
        ' Counting weeks from day 7 instead of day 0 skips one Sunday, so one fewer week is added
        ' and lastweek falls seven days before thisweek.
        Dim lastweek As String = " DATEADD('ww', DATEDIFF('ww',7,now()), -6) "
        Dim nextweek2 As String = " DATEADD('ww', DATEDIFF('ww',0,now()), 8) "
        ' Brackets let a column name with spaces or reserved words sit in the expression, and
        ' reassigning fldname makes every branch below use the bracketed form.
        fldname = "[" & fldname & "]"

        ' Under Option Compare Text, "Equals" and "equals" select the same branch.
        Select Case p1
            Case "equals"
                ' VB's implicit Date-to-String conversion turns val into text inside the quotes,
                ' and CDATE parses that text back to a date when the query runs. A time of day in
                ' val is included in the text unless it is midnight.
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
                ' Each single-day range is half-open: it starts at the day's date, formatted to
                ' drop the time, and stops before the next day. Interval 'y' adds days, so the
                ' offsets 1 and 2 bound tomorrow, 0 and 1 bound today, and -1 and 0 bound
                ' yesterday.
                Return " " & fldname & " >= format(dateadd('y',1,now()),'mm/dd/yyyy') AND " & fldname & " < format(dateadd('y',2,now()),'mm/dd/yyyy')"
            Case "today"
                Return " " & fldname & " >= format(dateadd('y',0,now()),'mm/dd/yyyy') AND " & fldname & " < format(dateadd('y',1,now()),'mm/dd/yyyy')"
            Case "yesterday"
                Return " " & fldname & " >= format(dateadd('y',-1,now()),'mm/dd/yyyy') AND " & fldname & " < format(dateadd('y',0,now()),'mm/dd/yyyy')"

            Case "next week"
                ' Week ranges use the same half-open pattern, and each range ends where the next
                ' one begins: last week runs from lastweek to thisweek, this week from thisweek to
                ' nextweek, and next week from nextweek to nextweek2.
                Return fldname & " >= format(" & nextweek & ",'mm/dd/yyyy') AND " & fldname & " < format(" & nextweek2 & ",'mm/dd/yyyy')"
            Case "this week"
                Return fldname & " >= format(" & thisweek & ",'mm/dd/yyyy') AND " & fldname & " < format(" & nextweek & ",'mm/dd/yyyy') "
            Case "last week"
                Return fldname & " >= format(" & lastweek & ",'mm/dd/yyyy') AND " & fldname & " < format(" & thisweek & ",'mm/dd/yyyy') "

            Case "next month"
                ' Only month numbers are compared, so rows from any year match. dateadd handles
                ' the change of year: run in December, "next month" compares against 1; run in
                ' January, "last month" compares against 12.
                Return "month(" & fldname & ")=month(dateadd('m',+1,now()))"
            Case "this month"
                Return "month(" & fldname & ")=month(now())"
            Case "last month"
                Return "month(" & fldname & ")=month(dateadd('m',-1,now()))"


            Case "next quarter"
                ' Quarter numbers wrap the same way, so "next quarter" run in quarter 4 compares
                ' against 1.
                Return "datepart('q'," & fldname & ")=DatePart('q',dateadd('q',1,now()))"
            Case "this quarter"
                Return "datepart('q'," & fldname & ")=DatePart('q',now())"
            Case "last quarter"
                Return "datepart('q'," & fldname & ")=DatePart('q',dateadd('q',-1,now()))"


            Case "next year"
                ' Year offsets are plain arithmetic on the year number, so a year boundary needs
                ' no special handling.
                Return "year(" & fldname & ")=year(now())+1"
            Case "this year"
                Return "year(" & fldname & ")=year(now())"
            Case "last year"
                Return "year(" & fldname & ")=year(now())-1"


            Case "quarter 1"
                ' These fixed cases ignore both val and the current date.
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
                ' Matches on the weekday name that the database returns, compared as text.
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


            Case Else
                ' An unrecognized phrase comes back unchanged, so the phrase text itself becomes
                ' the fragment.
                Return p1
        End Select
    End Function
    ''' <summary>
    ''' Returns the connector that joins condition row p1 (1 to 8) to the rest of the filter, taken
    ''' from that row's OptAnd button. The two padded strings are both five characters long.
    ''' </summary>
    Private Function getRadioVal(ByVal p1 As Integer) As String
        Select Case p1
            Case 1
                If OptAnd1.Checked = True Then
                    Return " AND "
                Else
                    Return "  OR "
                End If
            Case 2
                If OptAnd2.Checked = True Then
                    Return " AND "
                Else
                    Return "  OR "
                End If
            Case 3
                If OptAnd3.Checked = True Then
                    Return " AND "
                Else
                    Return "  OR "
                End If
            Case 4
                If OptAnd4.Checked = True Then
                    Return " AND "
                Else
                    Return "  OR "
                End If
            Case 5
                If OptAnd5.Checked = True Then
                    Return " AND "
                Else
                    Return "  OR "
                End If
            Case 6
                If OptAnd6.Checked = True Then
                    Return " AND "
                Else
                    Return "  OR "
                End If
            Case 7
                If OptAnd7.Checked = True Then
                    Return " AND "
                Else
                    Return "  OR "
                End If
            Case 8
                If OptAnd8.Checked = True Then
                    Return " AND "
                Else
                    Return "  OR "
                End If
            Case Else
                ' Any other row number comes back as its digits through implicit conversion, so 9
                ' gives "9".
                Return p1
        End Select
    End Function

    ''' <summary>
    ''' Builds a text-match condition on fldname from the value fldval and the operator phrase
    ''' filter.
    ''' </summary>
    Private Function StringFilterVal(ByVal fldname As String, ByVal fldval As String, ByVal filter As String) As String
        fldname = "[" & fldname & "]"
        ' Doubling each single quote keeps the value inside the quoted literal: it's becomes
        ' it''s.
        fldval = Replace(fldval, "'", "''")
        Select Case filter
            Case "equals"
                ' In VB, a string compared with Nothing is equal when it is Nothing or empty, so a
                ' blank value gives an IS NULL test rather than LIKE ''.
                If fldval = Nothing Then
                    Return fldname & " IS NULL"
                Else
                    ' With no wildcards added, LIKE behaves as an equality test, but any % or _
                    ' typed into the value still acts as a wildcard.
                    Return fldname & " LIKE '" & fldval & "'"
                End If
            Case "does not equals"
                If fldval = Nothing Then
                    Return fldname & " IS NOT NULL"
                Else
                    Return fldname & " NOT LIKE '" & fldval & "'"
                End If
            Case "contains"
                ' The contains, begins and ends cases add % on the open sides; with an empty
                ' value, contains gives LIKE '%%'.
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
                ' An unknown operator phrase is returned unchanged, as in the other builders.
                Return filter
        End Select
      
    End Function

    Private Sub buttonHelp_Click(sender As Object, e As EventArgs) Handles buttonHelp.Click
        Try
            ' Opens the topic page of the help file named by gReHelpFile; any exception is
            ' discarded, so a failure shows no message.
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Analytical Filter.html")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all eight value combo boxes, so it works only through sender.
    ''' </summary>
    Private Sub CboValue1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboValue1.SelectedIndexChanged, CboValue2.SelectedIndexChanged, CboValue3.SelectedIndexChanged, CboValue4.SelectedIndexChanged, CboValue5.SelectedIndexChanged, CboValue6.SelectedIndexChanged, CboValue7.SelectedIndexChanged, CboValue8.SelectedIndexChanged
        Try
            ' These calls are late-bound and resolved at run time against the box that raised the
            ' event; an exception from either call is discarded, and any statement after the
            ' failing call is skipped.
            sender.add(sender.text)
            sender.text = sender.selecteditem
        Catch ex As Exception
        End Try
    End Sub
End Class

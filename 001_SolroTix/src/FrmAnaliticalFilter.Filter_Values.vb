' Builds pieces of a SQL WHERE clause for the analytical filter form in an Access-style dialect
' that uses DATEADD with 'ww', now(), format and CDATE. DateFilterFieldName turns a date field, a
' keyword and a value into a condition. StringFilterVal does the same for text fields. getRadioVal
' gives the AND or OR joiner picked by one of eleven numbered option buttons. Option Compare Text
' makes every Select Case keyword match case-insensitive, so "Today" and "today" pick the same
' branch.
Option Compare Text

Partial Public Class FrmAnaliticalFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns one condition on the bracketed field. The six fixed comparisons put val inside
    ''' CDATE('...') through CStr, so the literal follows the current culture's date format.
    ''' Relative periods are left to the database's now(), which it evaluates when the query runs.
    ''' An unlisted keyword comes back unchanged as the result.
    ''' </summary>
    Private Function DateFilterFieldName(fldname As String, p1 As String, val As Date) As String
        ' Week bounds: the weeks (Sundays) counted from day 0 are added to day -6, a Sunday. d1 is
        ' the Sunday that starts the current week, d2 is d1 + 7 days, d3 is d1 - 7 days and d4 is
        ' d1 + 14 days.
        Dim d1 = " DATEADD('ww', DATEDIFF('ww',0,now()), -6) "
        Dim d2 = " DATEADD('ww', DATEDIFF('ww',0,now()), 1) "
        Dim d3 = " DATEADD('ww', DATEDIFF('ww',7,now()), -6) "
        Dim d4 = " DATEADD('ww', DATEDIFF('ww',0,now()), 8) "
        ' The brackets let column names that contain spaces or reserved words work in the
        ' generated SQL.
        fldname = "[" & fldname & "]"
        Select Case p1
            Case "equals" : Return " " & fldname & " = CDATE ( '" & CStr(val) & "')"
            Case "does not equals" : Return " " & fldname & " <> CDATE ( '" & CStr(val) & "')"
            Case "less than" : Return " " & fldname & " < CDATE ('" & CStr(val) & "')"
            Case "less than or equals" : Return " " & fldname & " <= CDATE ('" & CStr(val) & "')"
            Case "greater than" : Return " " & fldname & " > CDATE ('" & CStr(val) & "')"
            Case "greater than or equals" : Return " " & fldname & " >= CDATE ('" & CStr(val) & "')"
            ' The 'y' interval adds days. Formatting to mm/dd/yyyy drops the time, so the range
            ' starts at midnight. For example, at 15:00 on the 10th this gives >= the 11th and <
            ' the 12th, which covers the whole next day.
            Case "tomorrow" : Return " " & fldname & " >= format(dateadd('y',1,now()),'mm/dd/yyyy') AND " & fldname & " < format(dateadd('y',2,now()),'mm/dd/yyyy')"
            Case "today" : Return " " & fldname & " >= format(dateadd('y',0,now()),'mm/dd/yyyy') AND " & fldname & " < format(dateadd('y',1,now()),'mm/dd/yyyy')"
            Case "yesterday" : Return " " & fldname & " >= format(dateadd('y',-1,now()),'mm/dd/yyyy') AND " & fldname & " < format(dateadd('y',0,now()),'mm/dd/yyyy')"
            ' Next week is a seven-day half-open range from d2 up to d4, starting on the Sunday
            ' after the current week.
            Case "next week" : Return fldname & ">= format(" & d2 & ",'mm/dd/yyyy') AND " & fldname & " < format(" & d4 & ",'mm/dd/yyyy')"
            Case "this week" : Return fldname & ">= format(" & d1 & ",'mm/dd/yyyy') AND " & fldname & " < format(" & d2 & ",'mm/dd/yyyy') "
            Case "last week" : Return fldname & ">= format(" & d3 & ",'mm/dd/yyyy') AND " & fldname & " < format(" & d1 & ",'mm/dd/yyyy') "
            ' Only month numbers are compared, so rows from the same month of any year match. In
            ' January, "last month" compares against month 12 because dateadd moves into the
            ' previous year.
            Case "next month" : Return "month(" & fldname & ")=month(dateadd('m',+1,now()))"
            Case "this month" : Return "month(" & fldname & ")=month(now())"
            Case "last month" : Return "month(" & fldname & ")=month(dateadd('m',-1,now()))"
            ' As with months, only the quarter number (1 to 4) is compared and the year is
            ' ignored.
            Case "next quarter" : Return "datepart('q'," & fldname & ")=DatePart('q',dateadd('q',1,now()))"
            Case "this quarter" : Return "datepart('q'," & fldname & ")=DatePart('q',now())"
            Case "last quarter" : Return "datepart('q'," & fldname & ")=DatePart('q',dateadd('q',-1,now()))"
            ' Year conditions compare the whole year number, so "next year" in a given year
            ' matches every date in the following calendar year.
            Case "next year" : Return "year(" & fldname & ")=year(now())+1"
            Case "this year" : Return "year(" & fldname & ")=year(now())"
            Case "last year" : Return "year(" & fldname & ")=year(now())-1"
            ' The fixed quarter, month and day-of-month keywords match that number in every year.
            Case "quarter 1" : Return "datepart('q'," & fldname & ")=1"
            Case "quarter 2" : Return "datepart('q'," & fldname & ")=2"
            Case "quarter 3" : Return "datepart('q'," & fldname & ")=3"
            Case "quarter 4" : Return "datepart('q'," & fldname & ")=4"
            Case "january" : Return "month(" & fldname & ")=1"
            Case "february" : Return "month(" & fldname & ")=2"
            Case "march" : Return "month(" & fldname & ")=3"
            Case "april" : Return "month(" & fldname & ")=4"
            Case "may" : Return "month(" & fldname & ")=5"
            Case "june" : Return "month(" & fldname & ")=6"
            Case "july" : Return "month(" & fldname & ")=7"
            Case "august" : Return "month(" & fldname & ")=8"
            Case "september" : Return "month(" & fldname & ")=9"
            Case "october" : Return "month(" & fldname & ")=10"
            Case "november" : Return "month(" & fldname & ")=11"
            Case "december" : Return "month(" & fldname & ")=12"
            Case "on day 1" : Return "day(" & fldname & ")=1"
            Case "on day 2" : Return "day(" & fldname & ")=2"
            Case "on day 3" : Return "day(" & fldname & ")=3"
            Case "on day 4" : Return "day(" & fldname & ")=4"
            Case "on day 5" : Return "day(" & fldname & ")=5"
            Case "on day 6" : Return "day(" & fldname & ")=6"
            Case "on day 7" : Return "day(" & fldname & ")=7"
            Case "on day 8" : Return "day(" & fldname & ")=8"
            Case "on day 9" : Return "day(" & fldname & ")=9"
            Case "on day 10" : Return "day(" & fldname & ")=10"
            Case "on day 11" : Return "day(" & fldname & ")=11"
            Case "on day 12" : Return "day(" & fldname & ")=12"
            Case "on day 13" : Return "day(" & fldname & ")=13"
            Case "on day 14" : Return "day(" & fldname & ")=14"
            Case "on day 15" : Return "day(" & fldname & ")=15"
            Case "on day 16" : Return "day(" & fldname & ")=16"
            Case "on day 17" : Return "day(" & fldname & ")=17"
            Case "on day 18" : Return "day(" & fldname & ")=18"
            Case "on day 19" : Return "day(" & fldname & ")=19"
            Case "on day 20" : Return "day(" & fldname & ")=20"
            Case "on day 21" : Return "day(" & fldname & ")=21"
            Case "on day 22" : Return "day(" & fldname & ")=22"
            Case "on day 23" : Return "day(" & fldname & ")=23"
            Case "on day 24" : Return "day(" & fldname & ")=24"
            Case "on day 25" : Return "day(" & fldname & ")=25"
            Case "on day 26" : Return "day(" & fldname & ")=26"
            Case "on day 27" : Return "day(" & fldname & ")=27"
            Case "on day 28" : Return "day(" & fldname & ")=28"
            Case "on day 29" : Return "day(" & fldname & ")=29"
            Case "on day 30" : Return "day(" & fldname & ")=30"
            Case "on day 31" : Return "day(" & fldname & ")=31"
            ' Each weekday case compares the name produced by WeekdayName with an English literal.
            ' The extra spaces in the Sunday case don't change the condition.
            Case "on sunday" : Return " WeekdayName(Weekday(" & fldname & ")) ='Sunday'"
            Case "on monday" : Return "WeekdayName(Weekday(" & fldname & "))='Monday'"
            Case "on tuesday" : Return "WeekdayName(Weekday(" & fldname & "))='Tuesday'"
            Case "on wednesday" : Return "WeekdayName(Weekday(" & fldname & "))='Wednesday'"
            Case "on thursday" : Return "WeekdayName(Weekday(" & fldname & "))='Thursday'"
            Case "on friday" : Return "WeekdayName(Weekday(" & fldname & "))='Friday'"
            Case "on saturday" : Return "WeekdayName(Weekday(" & fldname & "))='Saturday'"
            Case Else : Return p1
        End Select
    End Function
    ''' <summary>
    ''' Maps a filter row number from 1 to 11 to the joiner from that row's OptAnd button: " AND "
    ''' when it is checked, "  OR " otherwise. The OR text has two leading spaces, so both strings
    ''' are five characters long.
    ''' </summary>
    Private Function getRadioVal(p1 As Integer) As String
        Select Case p1
            Case 1
                If OptAnd1.Checked = True Then
                    getRadioVal = " AND "
                Else
                    getRadioVal = "  OR "
                End If
            Case 2
                If OptAnd2.Checked = True Then
                    getRadioVal = " AND "
                Else
                    getRadioVal = "  OR "
                End If
            Case 3
                If OptAnd3.Checked = True Then
                    getRadioVal = " AND "
                Else
                    getRadioVal = "  OR "
                End If
            Case 4
                If OptAnd4.Checked = True Then
                    getRadioVal = " AND "
                Else
                    getRadioVal = "  OR "
                End If
            Case 5
                If OptAnd5.Checked = True Then
                    getRadioVal = " AND "
                Else
                    getRadioVal = "  OR "
                End If
            Case 6
                If OptAnd6.Checked = True Then
                    getRadioVal = " AND "
                Else
                    getRadioVal = "  OR "
                End If
            Case 7
                If OptAnd7.Checked = True Then
                    getRadioVal = " AND "
                Else
                    getRadioVal = "  OR "
                End If
            Case 8
                If OptAnd8.Checked = True Then
                    getRadioVal = " AND "
                Else
                    getRadioVal = "  OR "
                End If
            Case 9
                If OptAnd9.Checked = True Then
                    getRadioVal = " AND "
                Else
                    getRadioVal = "  OR "
                End If
            Case 10
                If OptAnd10.Checked = True Then
                    getRadioVal = " AND "
                Else
                    getRadioVal = "  OR "
                End If
            Case 11
                If OptAnd11.Checked = True Then
                    getRadioVal = " AND "
                Else
                    getRadioVal = "  OR "
                End If
            ' A row number outside 1 to 11 returns the number itself as text instead of a joiner.
            Case Else : getRadioVal = CStr(p1)
        End Select
    End Function

    ''' <summary>
    ''' Returns one text condition on the bracketed field, or an empty string for an unknown filter
    ''' keyword.
    ''' </summary>
    Private Function StringFilterVal(fldname As String, fldval As String, filter As String) As String
        fldname = "[" & fldname & "]"
        ' Doubling single quotes keeps the value inside its SQL string literal. For example, don't
        ' becomes don''t.
        fldval = Replace(fldval, "'", "''")
        Select Case filter
            ' Comparing a String with Nothing is true for both Nothing and "", so an empty value
            ' gives IS NULL. Any other value uses LIKE with no added wildcards, so % or _ typed by
            ' the user still act as pattern characters.
            Case "equals" : If fldval = Nothing Then Return fldname & " IS NULL" Else Return fldname & " LIKE '" & fldval & "'"
            Case "does not equals" : If fldval = Nothing Then Return fldname & " IS NOT NULL" Else Return fldname & " NOT LIKE '" & fldval & "'"
            ' With an empty value this becomes LIKE '%%', which matches every non-null value.
            Case "contains" : Return fldname & " LIKE '%" & fldval & "%'"
            Case "does not contains" : Return fldname & " NOT LIKE '%" & fldval & "%'"
            Case "begins with" : Return fldname & " LIKE '" & fldval & "%'"
            Case "does not begins with" : Return fldname & " NOT LIKE '" & fldval & "%'"
            Case "ends with" : Return fldname & " LIKE '%" & fldval & "'"
            Case "does not ends with" : Return fldname & " NOT LIKE '%" & fldval & "'"
            Case Else : Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' One handler serves all eleven value combo boxes. Because sender is typed Object, both calls
    ''' are late bound, and any exception either of them raises is caught and discarded. If the
    ''' first call throws, the second step never runs.
    ''' </summary>
    Private Sub CboValue1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboValue8.SelectedIndexChanged, CboValue4.SelectedIndexChanged, CboValue9.SelectedIndexChanged, CboValue6.SelectedIndexChanged, CboValue5.SelectedIndexChanged, CboValue7.SelectedIndexChanged, CboValue3.SelectedIndexChanged, CboValue1.SelectedIndexChanged, CboValue11.SelectedIndexChanged, CboValue2.SelectedIndexChanged, CboValue10.SelectedIndexChanged
        Try
            sender.add(sender.text)
            ' Shows the newly selected item as the box's text.
            sender.text = sender.selecteditem
        Catch ex As Exception
        End Try
    End Sub

    Private Sub buttonHelp_Click(sender As Object, e As EventArgs) Handles buttonHelp.Click
        ' Opens the "Analytical Filter.html" topic in the help file named by
        ' GlobalVariable1.gReHelpFile. Any error from ShowHelp is ignored, so no message appears.
        Try : Call Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "Analytical Filter.html") : Catch Ex As Exception : End Try
    End Sub
End Class

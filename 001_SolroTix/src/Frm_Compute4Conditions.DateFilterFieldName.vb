' Turns a field name, a filter phrase and a value into one condition of an Access-style SQL WHERE
' clause, and handles a few events for eight rows of condition controls on the form.
' DateFilterFieldName covers dates: comparisons against a given date, relative days and weeks,
' months, quarters and years, fixed months, days of the month and weekdays. StringFilterVal covers
' text comparisons built on LIKE. Both wrap the field in brackets and return only the condition
' text, so joining conditions and running the query are left to the caller. Option Compare Text
' makes every Select Case on a phrase case-insensitive, so "Today" and "today" pick the same
' branch.
Option Compare Text

Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form

    Private Function DateFilterFieldName(fldname As String, p1 As String, val As DateTime) As String
        ' The weeks (Sundays) counted from day 0 are added to the base day -6, a Sunday, so
        ' _startofweek is the Sunday that starts the current week. The bases 1 and 8 put the result
        ' one and two weeks later. Counting DATEDIFF from 7 instead of 0 gives one week fewer,
        ' which moves the result back one week.
        Dim _startofweek As String = " DATEADD('ww', DATEDIFF('ww',0,now()), -6) "

        ' _nextweek_Start is both the exclusive end of "this week" and the inclusive start of
        ' "next week", so adjacent week ranges share one boundary and no day falls into two of
        ' them.
        Dim _nextweek_Start As String = " DATEADD('ww', DATEDIFF('ww',0,now()), 1) "
        Dim _lastweek_Start As String = " DATEADD('ww', DATEDIFF('ww',7,now()), -6) "
        Dim _Nextweek_En As String = " DATEADD('ww', DATEDIFF('ww',0,now()), 8) "

        ' Brackets let field names that contain spaces or clash with reserved words be used as
        ' columns, for example Due Date becomes [Due Date].
        fldname = "[" + fldname + "]"

        Select Case p1
            Case "equals"
                ' The DateTime is turned into text and wrapped in CDATE, so the database parses it
                ' back into a date before comparing. The six comparison branches differ only in
                ' the operator.
                Return " " + fldname + " = CDATE ( '" + val + "')"
            Case "does not equals"
                Return " " + fldname + " <> CDATE ( '" + val + "')"
            Case "less than"
                Return " " + fldname + " < CDATE ('" + val + "')"
            Case "less than or equals"
                Return " " + fldname + " <= CDATE ('" + val + "')"
            Case "greater than"
                Return " " + fldname + " > CDATE ('" + val + "')"
            Case "greater than or equals"
                Return " " + fldname + " >= CDATE ('" + val + "')"

            Case "tomorrow"
                ' The 'y' interval adds days, and formatting as mm/dd/yyyy drops the time of day.
                ' Each relative-day range therefore runs from midnight to the next midnight: at
                ' 15:30 on 10 March, "tomorrow" becomes >= 03/11/yyyy and < 03/12/yyyy.
                Return " " + fldname + " >= format(dateadd('y',1,now()),'mm/dd/yyyy') AND " + fldname + " < format(dateadd('y',2,now()),'mm/dd/yyyy')"
            Case "today"
                Return " " + fldname + " >= format(dateadd('y',0,now()),'mm/dd/yyyy') AND " + fldname + " < format(dateadd('y',1,now()),'mm/dd/yyyy')"
            Case "yesterday"
                Return " " + fldname + " >= format(dateadd('y',-1,now()),'mm/dd/yyyy') AND " + fldname + " < format(dateadd('y',0,now()),'mm/dd/yyyy')"

            Case "next week"
                ' Next week runs from the Sunday one week after the current week's start up to,
                ' but not including, the Sunday after that.
                Return fldname + ">= format(" + _nextweek_Start + ",'mm/dd/yyyy') AND " + fldname + " < format(" + _Nextweek_En + ",'mm/dd/yyyy')"
            Case "this week"
                Return fldname + ">= format(" + _startofweek + ",'mm/dd/yyyy') AND " + fldname + " < format(" + _nextweek_Start + ",'mm/dd/yyyy') "
            Case "last week"
                ' Last week ends at the Sunday that starts this week, so today's week is excluded.
                Return fldname + ">= format(" + _lastweek_Start + ",'mm/dd/yyyy') AND " + fldname + " < format(" + _startofweek + ",'mm/dd/yyyy') "

            Case "next month"
                ' Only the month number is compared, not the year. In January, dateadd('m',-1)
                ' gives December, so "last month" matches December of every year, and "this month"
                ' matches the current month in any year.
                Return "month(" + fldname + ")=month(dateadd('m',+1,now()))"
            Case "this month"
                Return "month(" + fldname + ")=month(now())"
            Case "last month"
                Return "month(" + fldname + ")=month(dateadd('m',-1,now()))"

            Case "next quarter"
                ' Quarters compare only the quarter number, which wraps around the year: in the
                ' fourth quarter, "next quarter" becomes 1 and matches January to March of any
                ' year.
                Return "datepart('q'," + fldname + ")=DatePart('q',dateadd('q',1,now()))"
            Case "this quarter"
                Return "datepart('q'," + fldname + ")=DatePart('q',now())"
            Case "last quarter"
                Return "datepart('q'," + fldname + ")=DatePart('q',dateadd('q',-1,now()))"

            Case "next year"
                ' Year arithmetic is done on the number itself, so "next year" for a current year
                ' of 2030 tests year([field]) = 2031.
                Return "year(" + fldname + ")=year(now())+1"
            Case "this year"
                Return "year(" + fldname + ")=year(now())"
            Case "last year"
                Return "year(" + fldname + ")=year(now())-1"

            Case "quarter 1"
                ' Fixed quarters, months and days of the month ignore the year and the current
                ' date entirely.
                Return "datepart('q'," + fldname + ")=1"
            Case "quarter 2"
                Return "datepart('q'," + fldname + ")=2"
            Case "quarter 3"
                Return "datepart('q'," + fldname + ")=3"
            Case "quarter 4"
                Return "datepart('q'," + fldname + ")=4"

            Case "january"
                Return "month(" + fldname + ")=1"
            Case "february"
                Return "month(" + fldname + ")=2"
            Case "march"
                Return "month(" + fldname + ")=3"
            Case "april"
                Return "month(" + fldname + ")=4"
            Case "may"
                Return "month(" + fldname + ")=5"
            Case "june"
                Return "month(" + fldname + ")=6"
            Case "july"
                Return "month(" + fldname + ")=7"
            Case "august"
                Return "month(" + fldname + ")=8"
            Case "september"
                Return "month(" + fldname + ")=9"
            Case "october"
                Return "month(" + fldname + ")=10"
            Case "november"
                Return "month(" + fldname + ")=11"
            Case "december"
                Return "month(" + fldname + ")=12"

            Case "on day 1"
                Return "day(" + fldname + ")=1"
            Case "on day 2"
                Return "day(" + fldname + ")=2"
            Case "on day 3"
                Return "day(" + fldname + ")=3"
            Case "on day 4"
                Return "day(" + fldname + ")=4"
            Case "on day 5"
                Return "day(" + fldname + ")=5"
            Case "on day 6"
                Return "day(" + fldname + ")=6"
            Case "on day 7"
                Return "day(" + fldname + ")=7"
            Case "on day 8"
                Return "day(" + fldname + ")=8"
            Case "on day 9"
                Return "day(" + fldname + ")=9"

            Case "on day 10"
                Return "day(" + fldname + ")=10"
            Case "on day 11"
                Return "day(" + fldname + ")=11"
            Case "on day 12"
                Return "day(" + fldname + ")=12"
            Case "on day 13"
                Return "day(" + fldname + ")=13"
            Case "on day 14"
                Return "day(" + fldname + ")=14"
            Case "on day 15"
                Return "day(" + fldname + ")=15"
            Case "on day 16"
                Return "day(" + fldname + ")=16"
            Case "on day 17"
                Return "day(" + fldname + ")=17"
            Case "on day 18"
                Return "day(" + fldname + ")=18"
            Case "on day 19"
                Return "day(" + fldname + ")=19"

            Case "on day 20"
                Return "day(" + fldname + ")=20"
            Case "on day 21"
                Return "day(" + fldname + ")=21"
            Case "on day 22"
                Return "day(" + fldname + ")=22"
            Case "on day 23"
                Return "day(" + fldname + ")=23"
            Case "on day 24"
                Return "day(" + fldname + ")=24"
            Case "on day 25"
                Return "day(" + fldname + ")=25"
            Case "on day 26"
                Return "day(" + fldname + ")=26"
            Case "on day 27"
                Return "day(" + fldname + ")=27"
            Case "on day 28"
                Return "day(" + fldname + ")=28"
            Case "on day 29"
                Return "day(" + fldname + ")=29"

            Case "on day 30"
                Return "day(" + fldname + ")=30"
            Case "on day 31"
                Return "day(" + fldname + ")=31"

            Case "on sunday"
                ' Weekday and WeekdayName both start the week on Sunday by default, so the pair
                ' maps a date back to its own day name, which is then compared as text.
                Return " WeekdayName(Weekday(" + fldname + ")) ='Sunday'"

            Case "on monday"
                Return "WeekdayName(Weekday(" + fldname + "))='Monday'"

            Case "on tuesday"
                Return "WeekdayName(Weekday(" + fldname + "))='Tuesday'"

            Case "on wednesday"
                Return "WeekdayName(Weekday(" + fldname + "))='Wednesday'"

            Case "on thursday"
                Return "WeekdayName(Weekday(" + fldname + "))='Thursday'"

            Case "on friday"
                Return "WeekdayName(Weekday(" + fldname + "))='Friday'"

            Case "on saturday"
                Return "WeekdayName(Weekday(" + fldname + "))='Saturday'"

            Case Else
                ' A phrase that matches no case is returned unchanged, so the caller receives the
                ' raw phrase instead of a built condition.
                Return p1

        End Select

    End Function

    ''' <summary>
    ''' Builds a text condition for one field from a filter phrase and a value.
    ''' </summary>
    Private Function StringFilterVal(fldname As String, fldval As String, filter As String) As String
        'If Field value is An Empty String then we must use "is null" instead of "= ''" for some OleDB like Access.

        fldname = "[" + fldname + "]"
        ' Doubling single quotes keeps the value inside the SQL literal: O'Neil becomes 'O''Neil'.
        ' This happens before any branch uses the value.
        fldval = Replace(fldval, "'", "''")

        Select Case filter
            Case "equals"
                ' In Visual Basic a string compared with Nothing is treated as empty, so both a
                ' null value and "" take this branch.
                If fldval = Nothing Then
                    Return fldname + " IS NULL"
                Else
                    ' LIKE without wildcards acts as an equality test, but any wildcard characters
                    ' typed in the value still act as wildcards.
                    Return fldname + " LIKE '" + fldval + "'"
                End If

            Case "does not equals"
                If fldval = Nothing Then
                    Return fldname + " IS NOT NULL"
                Else
                    Return fldname + " NOT LIKE '" + fldval + "'"
                End If

            Case "contains"
                ' The value is wrapped in % on both sides: "abc" gives [Name] LIKE '%abc%'. The
                ' begins and ends branches put % on one side only.
                Return fldname + " LIKE '%" + fldval + "%'"
            Case "does not contains"
                Return fldname + " NOT LIKE '%" + fldval + "%'"

            Case "begins with"
                Return fldname + " LIKE '" + fldval + "%'"
            Case "does not begins with"
                Return fldname + " NOT LIKE '" + fldval + "%'"

            Case "ends with"
                Return fldname + " LIKE '%" + fldval + "'"
            Case "does not ends with"
                Return fldname + " NOT LIKE '%" + fldval + "'"

            Case Else
                ' An unknown filter gives an empty string here, unlike DateFilterFieldName, which
                ' passes the phrase through.
                Return String.Empty

        End Select

    End Function

    ''' <summary>
    ''' One handler serves all eight value combos. sender is an Object, so its members are resolved
    ''' at run time against whichever combo raised the event.
    ''' </summary>
    Private Sub CboValue1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CboValue1.SelectedIndexChanged, CboValue2.SelectedIndexChanged, CboValue3.SelectedIndexChanged, CboValue4.SelectedIndexChanged, CboValue5.SelectedIndexChanged, CboValue6.SelectedIndexChanged, CboValue7.SelectedIndexChanged, CboValue8.SelectedIndexChanged
        Try
            ' Any exception from these two calls is discarded by the empty Catch, so a selection
            ' change never surfaces an error.
            sender.add(sender.text)
            sender.text = sender.selecteditem
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        Try
            ' The flag chooses between two help files. Both open the same topic page, and failures
            ' such as a missing file are swallowed.
            If GlobalVariable1.eCAAT_Pro_SelectState = True Then
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile_eCPro, HelpNavigator.Topic, "Compute4Conditions.html")
            Else
                Help.ShowHelp(Me, GlobalVariable1.gReHelpFile, HelpNavigator.Topic, "Compute4Conditions.html")
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when Rb_Auto is checked and when it is cleared. Only the checked
    ''' case is handled here, so clearing it leaves every control as it was.
    ''' </summary>
    Private Sub Rb_Auto_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Auto.CheckedChanged
        If Rb_Auto.Checked Then
            ' Each of the eight condition rows has a field, filter, value, BW value, operator and
            ' remark control. Each group below enables that control in all eight rows.
            CboField1.Enabled = True
            CboField2.Enabled = True
            CboField3.Enabled = True
            CboField4.Enabled = True
            CboField5.Enabled = True
            CboField6.Enabled = True
            CboField7.Enabled = True
            CboField8.Enabled = True

            CboFilter1.Enabled = True
            CboFilter2.Enabled = True
            CboFilter3.Enabled = True
            CboFilter4.Enabled = True
            CboFilter5.Enabled = True
            CboFilter6.Enabled = True
            CboFilter7.Enabled = True
            CboFilter8.Enabled = True

            CboValue1.Enabled = True
            CboValue2.Enabled = True
            CboValue3.Enabled = True
            CboValue4.Enabled = True
            CboValue5.Enabled = True
            CboValue6.Enabled = True
            CboValue7.Enabled = True
            CboValue8.Enabled = True

            Cbo_BW_Value1.Enabled = True
            Cbo_BW_Value2.Enabled = True
            Cbo_BW_Value3.Enabled = True
            Cbo_BW_Value4.Enabled = True
            Cbo_BW_Value5.Enabled = True
            Cbo_BW_Value6.Enabled = True
            Cbo_BW_Value7.Enabled = True
            Cbo_BW_Value8.Enabled = True

            Cbo_Operator1.Enabled = True
            Cbo_Operator2.Enabled = True
            Cbo_Operator3.Enabled = True
            Cbo_Operator4.Enabled = True
            Cbo_Operator5.Enabled = True
            Cbo_Operator6.Enabled = True
            Cbo_Operator7.Enabled = True
            Cbo_Operator8.Enabled = True

            Txt_Remark1.Enabled = True
            Txt_Remark2.Enabled = True
            Txt_Remark3.Enabled = True
            Txt_Remark4.Enabled = True
            Txt_Remark5.Enabled = True
            Txt_Remark6.Enabled = True
            Txt_Remark7.Enabled = True
            Txt_Remark8.Enabled = True


        End If


    End Sub

End Class

' Decides, for filter rows 7, 8 and 9, whether each row's value box is shown, based on the
' operator text chosen in that row's CboFilter combo box. Each handler runs when its combo box
' changes selection and reads the text through late binding. It then walks an ElseIf ladder of the
' same 69 period phrases: seven weekdays, day numbers 1 to 31, twelve months, four quarters,
' twelve last/this/next ranges, and yesterday, today and tomorrow. A match hides the row's
' CboValue control and anything else shows it. The handlers share no state, and each one writes
' only its own row's CboValue control.
Option Compare Text

Imports System.Drawing

Partial Public Class FrmAnaliticalFilter
    Inherits System.Windows.Forms.Form

#Region "CONTROL DESPLEGABLE ELIGE PERIODO"

    ''' <summary>
    ''' Hides CboValue7 when the operator picked in CboFilter7 names a period that already carries
    ''' its own value, and shows it for any other text. This period list must stay identical to the
    ''' ones in the CboFilter8 and CboFilter9 handlers, or rows 7 to 9 will disagree about when a
    ''' value is needed.
    ''' </summary>
    Private Sub Cbofilter7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter7.SelectedIndexChanged
        Dim filtreName As String = sender.name
        ' sender is typed Object, so Name and Text are resolved by late binding at run time. This
        ' needs Option Strict Off, and it fails at run time if the handler is attached to a
        ' control without those members.
        Dim selec As String = sender.text

        ' Option Compare Text makes every = in this file a case-insensitive text comparison, so
        ' "On Sunday" and "ON SUNDAY" also hide the box. The match is still on the whole string,
        ' so extra spaces or different wording fall through to the Else branch.
        If selec = "on sunday" Then
            ' Weekday operators come first, but the order of the branches never changes the
            ' result. All 69 phrases are distinct and every one leads to the same hidden state, so
            ' a new phrase can be inserted anywhere in the ladder.
            CboValue7.Visible = False
        ElseIf selec = "on monday" Then
            CboValue7.Visible = False
        ElseIf selec = "on tuesday" Then
            CboValue7.Visible = False
        ElseIf selec = "on wednesday" Then
            CboValue7.Visible = False
        ElseIf selec = "on thursday" Then
            CboValue7.Visible = False
        ElseIf selec = "on friday" Then
            CboValue7.Visible = False
        ElseIf selec = "on saturday" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 1" Then
            ' Each day number is its own whole-text test, not a prefix test. So "on day 1" is not
            ' satisfied by "on day 10", or the reverse, and adding a day needs a new branch of its
            ' own.
            CboValue7.Visible = False
        ElseIf selec = "on day 2" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 3" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 4" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 5" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 6" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 7" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 8" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 9" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 10" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 11" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 12" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 13" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 14" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 15" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 16" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 17" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 18" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 19" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 20" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 21" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 22" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 23" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 24" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 25" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 26" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 27" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 28" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 29" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 30" Then
            CboValue7.Visible = False
        ElseIf selec = "on day 31" Then
            ' "on day 31" is the highest number in the list, so a text such as "on day 32" or "on
            ' day 0" matches nothing, reaches Else and leaves CboValue7 visible.
            CboValue7.Visible = False
        ElseIf selec = "july" Then
            ' Months start at July and wrap round to June; since each is an exact match, the order
            ' has no effect. A month name with extra words, for example "july 2", is not equal and
            ' falls through to Else.
            CboValue7.Visible = False
        ElseIf selec = "august" Then
            CboValue7.Visible = False
        ElseIf selec = "september" Then
            CboValue7.Visible = False
        ElseIf selec = "october" Then
            CboValue7.Visible = False
        ElseIf selec = "november" Then
            CboValue7.Visible = False
        ElseIf selec = "december" Then
            CboValue7.Visible = False
        ElseIf selec = "january" Then
            CboValue7.Visible = False
        ElseIf selec = "february" Then
            CboValue7.Visible = False
        ElseIf selec = "march" Then
            CboValue7.Visible = False
        ElseIf selec = "april" Then
            CboValue7.Visible = False
        ElseIf selec = "may" Then
            CboValue7.Visible = False
        ElseIf selec = "june" Then
            CboValue7.Visible = False
        ElseIf selec = "quarter 1" Then
            ' Quarters are listed only as "quarter 1" to "quarter 4"; shorter forms such as "q1",
            ' or a "quarter 5", reach Else and show the box.
            CboValue7.Visible = False
        ElseIf selec = "quarter 2" Then
            CboValue7.Visible = False
        ElseIf selec = "quarter 3" Then
            CboValue7.Visible = False
        ElseIf selec = "quarter 4" Then
            CboValue7.Visible = False
        ElseIf selec = "last year" Then
            ' The relative ranges follow as last/this/next triples for year, quarter, month and
            ' week, twelve phrases in all, before the single-day phrases yesterday, today and
            ' tomorrow.
            CboValue7.Visible = False
        ElseIf selec = "this year" Then
            CboValue7.Visible = False
        ElseIf selec = "next year" Then
            CboValue7.Visible = False
        ElseIf selec = "last quarter" Then
            CboValue7.Visible = False
        ElseIf selec = "this quarter" Then
            CboValue7.Visible = False
        ElseIf selec = "next quarter" Then
            CboValue7.Visible = False
        ElseIf selec = "last month" Then
            CboValue7.Visible = False
        ElseIf selec = "this month" Then
            CboValue7.Visible = False
        ElseIf selec = "next month" Then
            CboValue7.Visible = False
        ElseIf selec = "last week" Then
            CboValue7.Visible = False
        ElseIf selec = "this week" Then
            CboValue7.Visible = False
        ElseIf selec = "next week" Then
            CboValue7.Visible = False
        ElseIf selec = "yesterday" Then
            CboValue7.Visible = False
        ElseIf selec = "today" Then
            CboValue7.Visible = False
        ElseIf selec = "tomorrow" Then
            ' "tomorrow" is the last of the 69 tests, so it is reached only after 68 failed
            ' comparisons; an unmatched text goes through all 69 before Else.
            CboValue7.Visible = False
        Else
            ' Visibility is set to True explicitly rather than left alone, so a box hidden by an
            ' earlier choice such as "today" comes back on the next selection of an unlisted
            ' operator. Nothing else in this handler restores it.
            CboValue7.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Follows the same rule as the CboFilter7 handler, applied to row 8 and CboValue8. Keep this
    ''' list in step with the other two handlers.
    ''' </summary>
    Private Sub Cbofilter8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter8.SelectedIndexChanged
        ' sender is late bound here as well, so this handler has the same Option Strict Off
        ' requirement as row 7.
        Dim filtreName As String = sender.name
        ' Text is read when the selection changes, so the decision below is based on the operator
        ' as it stands after that change.
        Dim selec As String = sender.text

        ' Option Compare Text makes these comparisons case-insensitive as well. Only an exact
        ' whole-text match hides CboValue8.
        If selec = "on sunday" Then
            ' Apart from the target control, this ladder repeats row 7's phrases one for one. A
            ' phrase added only to row 7 would hide CboValue7 but leave CboValue8 visible for the
            ' same operator.
            CboValue8.Visible = False
        ElseIf selec = "on monday" Then
            CboValue8.Visible = False
        ElseIf selec = "on tuesday" Then
            CboValue8.Visible = False
        ElseIf selec = "on wednesday" Then
            CboValue8.Visible = False
        ElseIf selec = "on thursday" Then
            CboValue8.Visible = False
        ElseIf selec = "on friday" Then
            CboValue8.Visible = False
        ElseIf selec = "on saturday" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 1" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 2" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 3" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 4" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 5" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 6" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 7" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 8" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 9" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 10" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 11" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 12" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 13" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 14" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 15" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 16" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 17" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 18" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 19" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 20" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 21" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 22" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 23" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 24" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 25" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 26" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 27" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 28" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 29" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 30" Then
            CboValue8.Visible = False
        ElseIf selec = "on day 31" Then
            CboValue8.Visible = False
        ElseIf selec = "july" Then
            ' Month names are bare words with no "on" prefix, unlike the weekday and day-number
            ' phrases, so "on july" does not match here and shows CboValue8.
            CboValue8.Visible = False
        ElseIf selec = "august" Then
            CboValue8.Visible = False
        ElseIf selec = "september" Then
            CboValue8.Visible = False
        ElseIf selec = "october" Then
            CboValue8.Visible = False
        ElseIf selec = "november" Then
            CboValue8.Visible = False
        ElseIf selec = "december" Then
            CboValue8.Visible = False
        ElseIf selec = "january" Then
            CboValue8.Visible = False
        ElseIf selec = "february" Then
            CboValue8.Visible = False
        ElseIf selec = "march" Then
            CboValue8.Visible = False
        ElseIf selec = "april" Then
            CboValue8.Visible = False
        ElseIf selec = "may" Then
            CboValue8.Visible = False
        ElseIf selec = "june" Then
            CboValue8.Visible = False
        ElseIf selec = "quarter 1" Then
            CboValue8.Visible = False
        ElseIf selec = "quarter 2" Then
            ' Worked case: "QUARTER 2" is unequal to the 50 weekday, day and month phrases and to
            ' "quarter 1". Under text comparison it then equals "quarter 2" on the 52nd test, so
            ' CboValue8 is hidden.
            CboValue8.Visible = False
        ElseIf selec = "quarter 3" Then
            CboValue8.Visible = False
        ElseIf selec = "quarter 4" Then
            CboValue8.Visible = False
        ElseIf selec = "last year" Then
            CboValue8.Visible = False
        ElseIf selec = "this year" Then
            CboValue8.Visible = False
        ElseIf selec = "next year" Then
            CboValue8.Visible = False
        ElseIf selec = "last quarter" Then
            CboValue8.Visible = False
        ElseIf selec = "this quarter" Then
            CboValue8.Visible = False
        ElseIf selec = "next quarter" Then
            CboValue8.Visible = False
        ElseIf selec = "last month" Then
            CboValue8.Visible = False
        ElseIf selec = "this month" Then
            CboValue8.Visible = False
        ElseIf selec = "next month" Then
            CboValue8.Visible = False
        ElseIf selec = "last week" Then
            CboValue8.Visible = False
        ElseIf selec = "this week" Then
            CboValue8.Visible = False
        ElseIf selec = "next week" Then
            CboValue8.Visible = False
        ElseIf selec = "yesterday" Then
            ' "yesterday", "today" and "tomorrow" stand alone without last/this/next, so texts
            ' such as "this day" or "next day" are not in the list and show CboValue8.
            CboValue8.Visible = False
        ElseIf selec = "today" Then
            CboValue8.Visible = False
        ElseIf selec = "tomorrow" Then
            CboValue8.Visible = False
        Else
            ' Unlisted or empty operator text shows CboValue8 again. This also undoes an earlier
            ' hide when the user switches back to a non-period operator.
            CboValue8.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Follows the same rule as the CboFilter7 handler, applied to row 9 and CboValue9. Keep this
    ''' list in step with the other two handlers.
    ''' </summary>
    Private Sub Cbofilter9_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter9.SelectedIndexChanged
        ' As in rows 7 and 8, Name and Text are read from the untyped sender. This handler fires
        ' only for CboFilter9, and CboValue9's visibility is set nowhere else in this file, so it
        ' keeps whatever the last selection produced.
        Dim filtreName As String = sender.name
        ' Only the text decides the outcome; SelectedIndex is never read, so two list items with
        ' the same wording are treated alike whatever their position.
        Dim selec As String = sender.text

        ' Option Compare Text makes these comparisons case-insensitive as well. Only an exact
        ' whole-text match hides CboValue9.
        If selec = "on sunday" Then
            ' Option Compare Text compares by the text sort order of the system locale, not only
            ' by ignoring case, so these equality tests follow the culture the program runs under.
            CboValue9.Visible = False
        ElseIf selec = "on monday" Then
            CboValue9.Visible = False
        ElseIf selec = "on tuesday" Then
            CboValue9.Visible = False
        ElseIf selec = "on wednesday" Then
            CboValue9.Visible = False
        ElseIf selec = "on thursday" Then
            CboValue9.Visible = False
        ElseIf selec = "on friday" Then
            CboValue9.Visible = False
        ElseIf selec = "on saturday" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 1" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 2" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 3" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 4" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 5" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 6" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 7" Then
            ' Worked case: "On Day 7" fails the seven weekday tests and "on day 1" to "on day 6",
            ' then equals "on day 7" on the 14th comparison. CboValue9 is hidden and no later
            ' branch is tested.
            CboValue9.Visible = False
        ElseIf selec = "on day 8" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 9" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 10" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 11" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 12" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 13" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 14" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 15" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 16" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 17" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 18" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 19" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 20" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 21" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 22" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 23" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 24" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 25" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 26" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 27" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 28" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 29" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 30" Then
            CboValue9.Visible = False
        ElseIf selec = "on day 31" Then
            CboValue9.Visible = False
        ElseIf selec = "july" Then
            CboValue9.Visible = False
        ElseIf selec = "august" Then
            CboValue9.Visible = False
        ElseIf selec = "september" Then
            CboValue9.Visible = False
        ElseIf selec = "october" Then
            CboValue9.Visible = False
        ElseIf selec = "november" Then
            CboValue9.Visible = False
        ElseIf selec = "december" Then
            CboValue9.Visible = False
        ElseIf selec = "january" Then
            CboValue9.Visible = False
        ElseIf selec = "february" Then
            CboValue9.Visible = False
        ElseIf selec = "march" Then
            CboValue9.Visible = False
        ElseIf selec = "april" Then
            CboValue9.Visible = False
        ElseIf selec = "may" Then
            CboValue9.Visible = False
        ElseIf selec = "june" Then
            CboValue9.Visible = False
        ElseIf selec = "quarter 1" Then
            CboValue9.Visible = False
        ElseIf selec = "quarter 2" Then
            CboValue9.Visible = False
        ElseIf selec = "quarter 3" Then
            CboValue9.Visible = False
        ElseIf selec = "quarter 4" Then
            CboValue9.Visible = False
        ElseIf selec = "last year" Then
            CboValue9.Visible = False
        ElseIf selec = "this year" Then
            ' Example: "This Year" is unequal to "last year" on the 55th test and equals "this
            ' year" on the 56th, hiding CboValue9. A variant such as "this yr" matches nothing and
            ' keeps the box shown.
            CboValue9.Visible = False
        ElseIf selec = "next year" Then
            CboValue9.Visible = False
        ElseIf selec = "last quarter" Then
            CboValue9.Visible = False
        ElseIf selec = "this quarter" Then
            CboValue9.Visible = False
        ElseIf selec = "next quarter" Then
            CboValue9.Visible = False
        ElseIf selec = "last month" Then
            CboValue9.Visible = False
        ElseIf selec = "this month" Then
            CboValue9.Visible = False
        ElseIf selec = "next month" Then
            CboValue9.Visible = False
        ElseIf selec = "last week" Then
            CboValue9.Visible = False
        ElseIf selec = "this week" Then
            CboValue9.Visible = False
        ElseIf selec = "next week" Then
            CboValue9.Visible = False
        ElseIf selec = "yesterday" Then
            CboValue9.Visible = False
        ElseIf selec = "today" Then
            CboValue9.Visible = False
        ElseIf selec = "tomorrow" Then
            ' Reaching this branch means "tomorrow" matched on the final, 69th test; any text that
            ' fails here goes to the Else below, which shows CboValue9.
            CboValue9.Visible = False
        Else
            ' Unlisted or empty operator text shows CboValue9 again. This also undoes an earlier
            ' hide when the user switches back to a non-period operator.
            CboValue9.Visible = True
        End If

    End Sub


#End Region

End Class

' Shows or hides each of three value combo boxes according to the phrase picked in the filter
' combo paired with it: CboFilter4 drives CboValue4, CboFilter5 drives CboValue5 and CboFilter6
' drives CboValue6. Each handler reads its filter's text when the selected index changes and tests
' it against the same fixed list of 69 date and period phrases. A match hides the paired value
' box, and any other text shows it. Option Compare Text makes every = test below case-insensitive,
' so "Today" and "TODAY" both equal "today". The three handlers share no state, so their phrase
' lists must be edited in step to keep the rows behaving alike.
Option Compare Text

Partial Public Class FrmAnaliticalFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whenever CboFilter4's selection changes, whether the user picks an item or code sets
    ''' the index. It is the only code in this file that sets CboValue4.Visible, so the box keeps
    ''' whatever visibility it had until the next selection change.
    ''' </summary>
    Private Sub Cbofilter4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter4.SelectedIndexChanged
        Dim cboname As String = sender.name
        ' sender is typed Object, so Text is looked up at run time rather than checked by the
        ' compiler. Because this handler is bound only to CboFilter4, the lookup reads that combo
        ' box's current text.
        Dim valor As String = sender.text
        If valor = "on sunday" Then
            ' Every phrase in this chain names a date or period by itself, and a match hides
            ' CboValue4. The tests are whole-string equality, not prefix or contains, so text with
            ' a trailing space or extra words, such as "today " or "on day 1st", fails all of them
            ' and falls through to the Else branch.
            CboValue4.Visible = False
        ElseIf valor = "on monday" Then
            CboValue4.Visible = False
        ElseIf valor = "on tuesday" Then
            CboValue4.Visible = False
        ElseIf valor = "on wednesday" Then
            CboValue4.Visible = False
        ElseIf valor = "on thursday" Then
            CboValue4.Visible = False
        ElseIf valor = "on friday" Then
            CboValue4.Visible = False
        ElseIf valor = "on saturday" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 1" Then
            ' Days of the month run from "on day 1" to "on day 31" as 31 separate tests. Because
            ' each test is exact equality, "on day 1" never also catches "on day 10" through "on
            ' day 19". No check ties a day number to the length of any month.
            CboValue4.Visible = False
        ElseIf valor = "on day 2" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 3" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 4" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 5" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 6" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 7" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 8" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 9" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 10" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 11" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 12" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 13" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 14" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 15" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 16" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 17" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 18" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 19" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 20" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 21" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 22" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 23" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 24" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 25" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 26" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 27" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 28" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 29" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 30" Then
            CboValue4.Visible = False
        ElseIf valor = "on day 31" Then
            CboValue4.Visible = False

            'mes
        ElseIf valor = "july" Then
            ' The twelve month names are listed starting at july, but their order has no effect.
            ' Every matching branch sets the same value and each phrase appears once, so the first
            ' match is also the only one.
            CboValue4.Visible = False
        ElseIf valor = "august" Then
            CboValue4.Visible = False
        ElseIf valor = "september" Then
            CboValue4.Visible = False
        ElseIf valor = "october" Then
            CboValue4.Visible = False
        ElseIf valor = "november" Then
            CboValue4.Visible = False
        ElseIf valor = "december" Then
            CboValue4.Visible = False
        ElseIf valor = "january" Then
            CboValue4.Visible = False
        ElseIf valor = "february" Then
            CboValue4.Visible = False
        ElseIf valor = "march" Then
            CboValue4.Visible = False
        ElseIf valor = "april" Then
            CboValue4.Visible = False
        ElseIf valor = "may" Then
            CboValue4.Visible = False
        ElseIf valor = "june" Then
            CboValue4.Visible = False

            'cuatr
        ElseIf valor = "quarter 1" Then
            ' The numbered quarters here and the "last/this/next quarter" phrases further down are
            ' different strings, so each needs its own test. Both groups hide CboValue4 the same
            ' way.
            CboValue4.Visible = False
        ElseIf valor = "quarter 2" Then
            CboValue4.Visible = False
        ElseIf valor = "quarter 3" Then
            CboValue4.Visible = False
        ElseIf valor = "quarter 4" Then
            CboValue4.Visible = False


            'año
        ElseIf valor = "last year" Then
            ' The year, quarter, month and week groups each add three phrases, twelve in all, and
            ' the day group at the end adds three more. With 7 weekdays, 31 days of the month, 12
            ' months and 4 numbered quarters, the list totals 69 phrases.
            CboValue4.Visible = False
        ElseIf valor = "this year" Then
            CboValue4.Visible = False
        ElseIf valor = "next year" Then
            CboValue4.Visible = False

            'cuatr
        ElseIf valor = "last quarter" Then
            CboValue4.Visible = False
        ElseIf valor = "this quarter" Then
            CboValue4.Visible = False
        ElseIf valor = "next quarter" Then
            CboValue4.Visible = False

            '' mes

        ElseIf valor = "last month" Then
            CboValue4.Visible = False
        ElseIf valor = "this month" Then
            CboValue4.Visible = False
        ElseIf valor = "next month" Then
            CboValue4.Visible = False

            'semana
        ElseIf valor = "last week" Then
            ' Week phrases are matched as whole strings like the rest, so a shortened form such as
            ' "this wk" is not recognised and leaves the value box shown.
            CboValue4.Visible = False
        ElseIf valor = "this week" Then
            CboValue4.Visible = False
        ElseIf valor = "next week" Then
            CboValue4.Visible = False

            'dia
        ElseIf valor = "yesterday" Then
            ' yesterday, today and tomorrow are the last phrases tested before the fallback.
            ' Adding a new phrase means adding a branch above the Else in all three handlers.
            CboValue4.Visible = False
        ElseIf valor = "today" Then
            CboValue4.Visible = False
        ElseIf valor = "tomorrow" Then
            CboValue4.Visible = False
        Else

            ' Any text that matches none of the 69 phrases makes CboValue4 visible again. This
            ' branch is what brings the box back after an earlier pick had hidden it, so removing
            ' it would leave the box hidden for the rest of the session.
            CboValue4.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rules to the fifth row. It reads only CboFilter5 and writes only CboValue5,
    ''' so a change in row four never affects this row.
    ''' </summary>
    Private Sub Cbofilter5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter5.SelectedIndexChanged
        Dim cboname As String = sender.name
        ' Text is resolved at run time from the sender, the same way as in the row-four handler.
        Dim valor As String = sender.text
        If valor = "on sunday" Then
            ' Worked example: picking "Next Week" in CboFilter5 compares equal to "next week"
            ' under Option Compare Text, so the chain stops at that branch and CboValue5 is
            ' hidden. Picking a phrase that is not listed afterwards reaches the Else branch and
            ' shows it again.
            CboValue5.Visible = False
        ElseIf valor = "on monday" Then
            CboValue5.Visible = False
        ElseIf valor = "on tuesday" Then
            CboValue5.Visible = False
        ElseIf valor = "on wednesday" Then
            CboValue5.Visible = False
        ElseIf valor = "on thursday" Then
            CboValue5.Visible = False
        ElseIf valor = "on friday" Then
            CboValue5.Visible = False
        ElseIf valor = "on saturday" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 1" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 2" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 3" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 4" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 5" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 6" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 7" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 8" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 9" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 10" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 11" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 12" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 13" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 14" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 15" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 16" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 17" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 18" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 19" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 20" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 21" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 22" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 23" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 24" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 25" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 26" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 27" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 28" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 29" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 30" Then
            CboValue5.Visible = False
        ElseIf valor = "on day 31" Then
            ' "on day 31" is accepted like every other day number. The chain never compares it
            ' with any calendar, so this branch only decides visibility.
            CboValue5.Visible = False

            'mes
        ElseIf valor = "july" Then
            CboValue5.Visible = False
        ElseIf valor = "august" Then
            CboValue5.Visible = False
        ElseIf valor = "september" Then
            CboValue5.Visible = False
        ElseIf valor = "october" Then
            CboValue5.Visible = False
        ElseIf valor = "november" Then
            CboValue5.Visible = False
        ElseIf valor = "december" Then
            CboValue5.Visible = False
        ElseIf valor = "january" Then
            CboValue5.Visible = False
        ElseIf valor = "february" Then
            CboValue5.Visible = False
        ElseIf valor = "march" Then
            CboValue5.Visible = False
        ElseIf valor = "april" Then
            CboValue5.Visible = False
        ElseIf valor = "may" Then
            CboValue5.Visible = False
        ElseIf valor = "june" Then
            CboValue5.Visible = False

            'cuatr
        ElseIf valor = "quarter 1" Then
            ' The numbered quarters hide CboValue5 exactly as the relative quarter phrases further
            ' down do.
            CboValue5.Visible = False
        ElseIf valor = "quarter 2" Then
            CboValue5.Visible = False
        ElseIf valor = "quarter 3" Then
            CboValue5.Visible = False
        ElseIf valor = "quarter 4" Then
            CboValue5.Visible = False


            'año
        ElseIf valor = "last year" Then
            CboValue5.Visible = False
        ElseIf valor = "this year" Then
            CboValue5.Visible = False
        ElseIf valor = "next year" Then
            CboValue5.Visible = False

            'cuatr
        ElseIf valor = "last quarter" Then
            CboValue5.Visible = False
        ElseIf valor = "this quarter" Then
            CboValue5.Visible = False
        ElseIf valor = "next quarter" Then
            CboValue5.Visible = False

            '' mes

        ElseIf valor = "last month" Then
            CboValue5.Visible = False
        ElseIf valor = "this month" Then
            CboValue5.Visible = False
        ElseIf valor = "next month" Then
            CboValue5.Visible = False

            'semana
        ElseIf valor = "last week" Then
            CboValue5.Visible = False
        ElseIf valor = "this week" Then
            CboValue5.Visible = False
        ElseIf valor = "next week" Then
            CboValue5.Visible = False

            'dia
        ElseIf valor = "yesterday" Then
            ' The three day phrases close the list for row five, matching the order used for row
            ' four.
            CboValue5.Visible = False
        ElseIf valor = "today" Then
            CboValue5.Visible = False
        ElseIf valor = "tomorrow" Then
            CboValue5.Visible = False
        Else

            ' Any unlisted text, including text that differs from a listed phrase only by spacing,
            ' shows CboValue5. The box's visibility therefore always reflects the most recent
            ' selection in CboFilter5.
            CboValue5.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Third copy of the rule, bound only to CboFilter6. It reads and writes nothing belonging to
    ''' rows four or five.
    ''' </summary>
    Private Sub Cbofilter6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter6.SelectedIndexChanged
        Dim cboname As String = sender.name
        ' The text is read when the event fires, so a selection made by code is handled the same
        ' way as a user's pick.
        Dim valor As String = sender.text
        If valor = "on sunday" Then
            ' Worked example: selecting "On Day 31" equals "on day 31" once case is ignored, so
            ' CboValue6 is hidden. Selecting "on day 32" matches no branch, because the list stops
            ' at 31, and the box is shown.
            CboValue6.Visible = False
        ElseIf valor = "on monday" Then
            CboValue6.Visible = False
        ElseIf valor = "on tuesday" Then
            CboValue6.Visible = False
        ElseIf valor = "on wednesday" Then
            CboValue6.Visible = False
        ElseIf valor = "on thursday" Then
            CboValue6.Visible = False
        ElseIf valor = "on friday" Then
            CboValue6.Visible = False
        ElseIf valor = "on saturday" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 1" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 2" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 3" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 4" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 5" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 6" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 7" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 8" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 9" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 10" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 11" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 12" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 13" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 14" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 15" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 16" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 17" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 18" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 19" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 20" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 21" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 22" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 23" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 24" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 25" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 26" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 27" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 28" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 29" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 30" Then
            CboValue6.Visible = False
        ElseIf valor = "on day 31" Then
            CboValue6.Visible = False

            'mes
        ElseIf valor = "july" Then
            ' Month names hide CboValue6 only on an exact whole-word match, so "may" matches but
            ' "may 5" does not.
            CboValue6.Visible = False
        ElseIf valor = "august" Then
            CboValue6.Visible = False
        ElseIf valor = "september" Then
            CboValue6.Visible = False
        ElseIf valor = "october" Then
            CboValue6.Visible = False
        ElseIf valor = "november" Then
            CboValue6.Visible = False
        ElseIf valor = "december" Then
            CboValue6.Visible = False
        ElseIf valor = "january" Then
            CboValue6.Visible = False
        ElseIf valor = "february" Then
            CboValue6.Visible = False
        ElseIf valor = "march" Then
            CboValue6.Visible = False
        ElseIf valor = "april" Then
            CboValue6.Visible = False
        ElseIf valor = "may" Then
            CboValue6.Visible = False
        ElseIf valor = "june" Then
            CboValue6.Visible = False

            'cuatr
        ElseIf valor = "quarter 1" Then
            CboValue6.Visible = False
        ElseIf valor = "quarter 2" Then
            CboValue6.Visible = False
        ElseIf valor = "quarter 3" Then
            CboValue6.Visible = False
        ElseIf valor = "quarter 4" Then
            CboValue6.Visible = False


            'año
        ElseIf valor = "last year" Then
            ' The relative year, quarter, month and week phrases follow, three for each period,
            ' just as in the other two handlers.
            CboValue6.Visible = False
        ElseIf valor = "this year" Then
            CboValue6.Visible = False
        ElseIf valor = "next year" Then
            CboValue6.Visible = False

            'cuatr
        ElseIf valor = "last quarter" Then
            CboValue6.Visible = False
        ElseIf valor = "this quarter" Then
            CboValue6.Visible = False
        ElseIf valor = "next quarter" Then
            CboValue6.Visible = False

            '' mes

        ElseIf valor = "last month" Then
            CboValue6.Visible = False
        ElseIf valor = "this month" Then
            CboValue6.Visible = False
        ElseIf valor = "next month" Then
            CboValue6.Visible = False

            'semana
        ElseIf valor = "last week" Then
            CboValue6.Visible = False
        ElseIf valor = "this week" Then
            CboValue6.Visible = False
        ElseIf valor = "next week" Then
            CboValue6.Visible = False

            'dia
        ElseIf valor = "yesterday" Then
            ' yesterday, today and tomorrow are the final tests for row six before the fallback.
            CboValue6.Visible = False
        ElseIf valor = "today" Then
            CboValue6.Visible = False
        ElseIf valor = "tomorrow" Then
            CboValue6.Visible = False
        Else

            ' Reached for every text outside the 69 phrases. It makes CboValue6 visible again
            ' after any earlier date phrase had hidden it.
            CboValue6.Visible = True
        End If
    End Sub

End Class

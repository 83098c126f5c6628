' Three SelectedIndexChanged handlers, one per filter row, decide whether that row's value box is
' shown. Each handler reads the chosen text through the late-bound sender and compares it whole
' against the same 69 fixed period phrases: weekdays, days 1 to 31, months, quarters, last, this
' or next year, quarter, month and week, and yesterday, today and tomorrow. It hides its own value
' box on a match and shows it otherwise. The handlers share no state and need no call order, since
' each result depends only on the text present when its event fires. Option Compare Text governs
' only this file's comparisons, which follow the system locale's text order.
Option Compare Text

Partial Public Class FrmAnaliticalFilter
    Inherits Form

    ''' <summary>
    ''' Runs when the user picks a condition in the first filter row, and changes only CboValue1.
    ''' The rows 2 and 3 handlers below hold their own copies of this list. A condition added or
    ''' removed here must be changed there too, or the rows will treat the same choice differently.
    ''' The sender is read late bound as an Object, so this file needs Option Strict Off. A sender
    ''' without Name or Text would fail at run time, not at compile time.
    ''' </summary>
    Private Sub CboFilter1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter1.SelectedIndexChanged

        'Para activar el campo
        Dim xField As String = sender.name
        'Para activar el Texto
        Dim xText As String = sender.text


        ' With Option Compare Text at the top of the file, each = here compares
        ' case-insensitively, so "On Sunday" or "TODAY" also hides the box. Without that option
        ' the list items would have to match exactly in case. The whole text must still match, so
        ' a trailing space falls through to the Else branch and shows the box.
        If xText = "on sunday" Then
            ' The chain stops at the first equal entry, and every listed entry sets the same
            ' value. So the order of the 69 entries changes only how many comparisons run, never
            ' the outcome. For example, "on sunday" is settled by the first test, while a text not
            ' in the list is compared with all 69 entries before the Else runs.
            Me.CboValue1.Visible = False
        ElseIf xText = "on monday" Then
            ' Repeating a choice is harmless, because setting Visible to False on a box that is
            ' already hidden leaves it hidden, and the next selection is judged afresh from its
            ' own text.
            Me.CboValue1.Visible = False
        ElseIf xText = "on tuesday" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on wednesday" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on thursday" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on friday" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on saturday" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 1" Then
            ' Each day entry must equal the whole text, so "On Day 10" does not stop here even
            ' though it starts with "on day 1". The lengths differ, the test fails, and the chain
            ' goes on to the "on day 10" entry further down. The same holds for 2 against 20 to
            ' 29, and for 3 against 30 and 31.
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 2" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 3" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 4" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 5" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 6" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 7" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 8" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 9" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 10" Then
            ' Worked trace: picking "ON DAY 10" fails the seven weekday tests and the nine tests
            ' for days 1 to 9. It then equals this entry on the seventeenth test, because the
            ' comparison ignores case, so CboValue1 is hidden.
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 11" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 12" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 13" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 14" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 15" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 16" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 17" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 18" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 19" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 20" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 21" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 22" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 23" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 24" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 25" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 26" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 27" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 28" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 29" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 30" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "on day 31" Then
            ' Day numbers are matched as text, not parsed, so only the spellings "on day 1" to "on
            ' day 31" hide the box. A text such as "on day 01" or "on day 32" equals none of them
            ' and reaches the Else, which shows CboValue1.
            Me.CboValue1.Visible = False
        ElseIf xText = "july" Then
            ' The months are listed from july through december and then january through june. Each
            ' month name appears once and all give the same result, so this order has no effect on
            ' which box state is set.
            Me.CboValue1.Visible = False
        ElseIf xText = "august" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "september" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "october" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "november" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "december" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "january" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "february" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "march" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "april" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "may" Then
            ' Only the whole word matches here. "May" or "MAY" are equal under Option Compare
            ' Text, but a longer text that merely contains may, such as "may 1", fails this test
            ' and, being listed nowhere else, shows the box.
            Me.CboValue1.Visible = False
        ElseIf xText = "june" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "quarter 1" Then
            ' Quarters are listed by number from 1 to 4, with a space before the digit. A text
            ' such as "quarter1" or "quarter 5" equals no entry and leaves CboValue1 visible.
            Me.CboValue1.Visible = False
        ElseIf xText = "quarter 2" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "quarter 3" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "quarter 4" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "last year" Then
            ' Each of the twelve relative periods is spelled out whole rather than built from a
            ' prefix and a unit. A text with two spaces between its words, such as "last  year",
            ' therefore equals none of them and shows the box.
            Me.CboValue1.Visible = False
        ElseIf xText = "this year" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "next year" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "last quarter" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "this quarter" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "next quarter" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "last month" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "this month" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "next month" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "last week" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "this week" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "next week" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "yesterday" Then
            ' Reaching the last three entries means 66 earlier tests have failed. If "tomorrow"
            ' also fails, the text is unlisted and the Else branch runs.
            Me.CboValue1.Visible = False
        ElseIf xText = "today" Then
            Me.CboValue1.Visible = False
        ElseIf xText = "tomorrow" Then
            Me.CboValue1.Visible = False
        Else
            ' Any text not listed above shows the box again, including an empty one when nothing
            ' is selected. This branch is what restores the box after the user switches from a
            ' date period back to another condition. Hiding the box does not clear its text.
            Me.CboValue1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Applies the same rule to the second row, setting CboValue2 from CboFilter2's text.
    ''' Visibility is checked again only when the selected index changes, so otherwise the box keeps
    ''' its last state.
    ''' </summary>
    Private Sub Cbofilter2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter2.SelectedIndexChanged
        'Para activar el campo
        Dim xField As String = sender.name
        'Para activar el Texto
        Dim xText As String = sender.text


        ' Same case-insensitive, whole-text match as the first row. A condition added or renamed
        ' there must also be added here.
        If xText = "on sunday" Then
            ' CboFilter2 is the only control in the Handles clause, so the sender here is that
            ' combo box whenever the form raises the event. xText is therefore CboFilter2's text
            ' at the moment its selected index changes.
            Me.CboValue2.Visible = False
        ElseIf xText = "on monday" Then
            ' The event also fires when code, not the user, changes SelectedIndex. If the text is
            ' then empty, no entry matches and the Else makes CboValue2 visible.
            Me.CboValue2.Visible = False
        ElseIf xText = "on tuesday" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on wednesday" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on thursday" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on friday" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on saturday" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 1" Then
            ' Worked trace for this row: choosing "On Day 2" fails the seven weekday tests and "on
            ' day 1", then matches this entry on the ninth test and hides CboValue2. CboValue1 and
            ' CboValue3 keep whatever their own handlers last set.
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 2" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 3" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 4" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 5" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 6" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 7" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 8" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 9" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 10" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 11" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 12" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 13" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 14" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 15" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 16" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 17" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 18" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 19" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 20" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 21" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 22" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 23" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 24" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 25" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 26" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 27" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 28" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 29" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 30" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "on day 31" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "july" Then
            ' A month chosen in row 2 hides only CboValue2. Rows 1 and 3 are judged by their own
            ' combo boxes, so the same month may hide one row's box while another row's box stays
            ' visible.
            Me.CboValue2.Visible = False
        ElseIf xText = "august" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "september" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "october" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "november" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "december" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "january" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "february" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "march" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "april" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "may" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "june" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "quarter 1" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "quarter 2" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "quarter 3" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "quarter 4" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "last year" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "this year" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "next year" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "last quarter" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "this quarter" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "next quarter" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "last month" Then
            ' Worked trace: "Last Month" fails the 38 weekday and day tests, the 12 month tests,
            ' the 4 quarter tests and the first 6 relative entries. That is 60 failures, so it
            ' equals this entry on the 61st test.
            Me.CboValue2.Visible = False
        ElseIf xText = "this month" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "next month" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "last week" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "this week" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "next week" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "yesterday" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "today" Then
            Me.CboValue2.Visible = False
        ElseIf xText = "tomorrow" Then
            ' After this 69th test fails, only the Else is left, so any period not spelled exactly
            ' as one of these entries shows CboValue2.
            Me.CboValue2.Visible = False
        Else
            ' As in the first row, an unlisted or empty condition makes CboValue2 visible again.
            Me.CboValue2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Third row handler. Its list of fixed date periods must stay the same as in the other two
    ''' handlers.
    ''' </summary>
    Private Sub Cbofilter3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter3.SelectedIndexChanged
        'Para activar el campo
        Dim xField As String = sender.name
        'Para activar el Texto
        Dim xText As String = sender.text


        ' Same match as the first and second rows. CboValue3 is the only control this method
        ' changes.
        If xText = "on sunday" Then
            ' Every call sets CboValue3, through either a listed branch or the Else. After this
            ' handler runs, the box's visibility reflects the current text of CboFilter3, never an
            ' earlier choice.
            Me.CboValue3.Visible = False
        ElseIf xText = "on monday" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on tuesday" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on wednesday" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on thursday" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on friday" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on saturday" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 1" Then
            ' Days are compared as whole texts, as in the other rows, so "on day 1" and "on day
            ' 10" are separate entries that both hide CboValue3.
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 2" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 3" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 4" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 5" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 6" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 7" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 8" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 9" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 10" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 11" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 12" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 13" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 14" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 15" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 16" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 17" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 18" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 19" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 20" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 21" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 22" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 23" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 24" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 25" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 26" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 27" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 28" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 29" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 30" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "on day 31" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "july" Then
            ' This row's month block lists the same twelve names in the same july-first order as
            ' rows 1 and 2, so one month spelling behaves the same in all three rows.
            Me.CboValue3.Visible = False
        ElseIf xText = "august" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "september" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "october" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "november" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "december" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "january" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "february" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "march" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "april" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "may" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "june" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "quarter 1" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "quarter 2" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "quarter 3" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "quarter 4" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "last year" Then
            ' Worked trace: "Last Year" fails the 54 weekday, day, month and quarter tests and
            ' equals this entry on the 55th, hiding CboValue3.
            Me.CboValue3.Visible = False
        ElseIf xText = "this year" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "next year" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "last quarter" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "this quarter" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "next quarter" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "last month" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "this month" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "next month" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "last week" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "this week" Then
            ' This is the 65th test. The week entries end the relative periods, and only next
            ' week, yesterday, today and tomorrow remain after it.
            Me.CboValue3.Visible = False
        ElseIf xText = "next week" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "yesterday" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "today" Then
            Me.CboValue3.Visible = False
        ElseIf xText = "tomorrow" Then
            ' Tomorrow is the last of the 69 entries. A selection that fails it has been compared
            ' with every listed phrase and goes to the Else, which shows CboValue3.
            Me.CboValue3.Visible = False
        Else
            ' As in the other rows, an unlisted or empty condition makes CboValue3 visible again.
            Me.CboValue3.Visible = True
        End If
    End Sub

End Class

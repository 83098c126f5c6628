' Hides or shows three value drop-downs depending on the filter picked in their paired filter
' drop-down. CboFilter2 controls CboValue2, CboFilter3 controls CboValue3, and CboFilter4 controls
' CboValue4. Each handler reads the filter's displayed text and hides its value box when that text
' is one of a fixed set of date-period phrases: weekdays, days 1 to 31, month names, quarters 1 to
' 4, and relative years, quarters, months, weeks and days. Any other text shows the box. The
' handlers share no state, and Option Compare Text makes every phrase match ignore case.
Option Compare Text

Imports System.Drawing.Imaging

Partial Public Class Frm_Add_Remarks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time the selected index of CboFilter2 changes, and sets CboValue2.Visible from the
    ''' new text alone. Each branch assigns Visible, so the value box always matches the current
    ''' filter choice. If the Else branch is removed, CboValue2 stays hidden after any date phrase
    ''' has been picked once.
    ''' </summary>
    Private Sub Cbofilter2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboFilter2.SelectedIndexChanged

        Dim value As String = sender.name
        ' Text is read through late binding on the untyped sender. If a control without a Text
        ' member is ever wired to this handler, the call fails at run time rather than at compile
        ' time.
        Dim Item As String = sender.text

        ' Under Option Compare Text, this Select Case compares without regard to case. For
        ' example, a selection of "Quarter 3" matches the "quarter 3" branch and hides CboValue2.
        ' A match must still cover the whole string, so "on day 32" or a phrase with extra spaces
        ' matches no branch and reaches Case Else.
        Select Case Item
            ' Weekday phrases need no separate value, so the value box is hidden.
            Case "on sunday" : CboValue2.Visible = False
            Case "on monday" : CboValue2.Visible = False
            Case "on tuesday" : CboValue2.Visible = False
            Case "on wednesday" : CboValue2.Visible = False
            Case "on thursday" : CboValue2.Visible = False
            Case "on friday" : CboValue2.Visible = False
            Case "on saturday" : CboValue2.Visible = False
            ' Day-of-month phrases run from "on day 1" to "on day 31", and each must match
            ' exactly.
            Case "on day 1" : CboValue2.Visible = False
            Case "on day 2" : CboValue2.Visible = False
            Case "on day 3" : CboValue2.Visible = False
            Case "on day 4" : CboValue2.Visible = False
            Case "on day 5" : CboValue2.Visible = False
            Case "on day 6" : CboValue2.Visible = False
            Case "on day 7" : CboValue2.Visible = False
            Case "on day 8" : CboValue2.Visible = False
            Case "on day 9" : CboValue2.Visible = False
            Case "on day 10" : CboValue2.Visible = False
            Case "on day 11" : CboValue2.Visible = False
            Case "on day 12" : CboValue2.Visible = False
            Case "on day 13" : CboValue2.Visible = False
            Case "on day 14" : CboValue2.Visible = False
            Case "on day 15" : CboValue2.Visible = False
            Case "on day 16" : CboValue2.Visible = False
            Case "on day 17" : CboValue2.Visible = False
            Case "on day 18" : CboValue2.Visible = False
            Case "on day 19" : CboValue2.Visible = False
            Case "on day 20" : CboValue2.Visible = False
            Case "on day 21" : CboValue2.Visible = False
            Case "on day 22" : CboValue2.Visible = False
            Case "on day 23" : CboValue2.Visible = False
            Case "on day 24" : CboValue2.Visible = False
            Case "on day 25" : CboValue2.Visible = False
            Case "on day 26" : CboValue2.Visible = False
            Case "on day 27" : CboValue2.Visible = False
            Case "on day 28" : CboValue2.Visible = False
            Case "on day 29" : CboValue2.Visible = False
            Case "on day 30" : CboValue2.Visible = False
            Case "on day 31" : CboValue2.Visible = False
            ' Month names start at July, but the order has no effect. The branch texts are all
            ' distinct, so at most one branch can match.
            Case "july" : CboValue2.Visible = False
            Case "august" : CboValue2.Visible = False
            Case "september" : CboValue2.Visible = False
            Case "october" : CboValue2.Visible = False
            Case "november" : CboValue2.Visible = False
            Case "december" : CboValue2.Visible = False
            Case "january" : CboValue2.Visible = False
            Case "february" : CboValue2.Visible = False
            Case "march" : CboValue2.Visible = False
            Case "april" : CboValue2.Visible = False
            Case "may" : CboValue2.Visible = False
            Case "june" : CboValue2.Visible = False
            ' Quarter numbers 1 to 4 form one more group of fixed periods that hide the value box.
            Case "quarter 1" : CboValue2.Visible = False
            Case "quarter 2" : CboValue2.Visible = False
            Case "quarter 3" : CboValue2.Visible = False
            Case "quarter 4" : CboValue2.Visible = False
            ' Relative periods hide the box too: last, this or next year, quarter, month and week,
            ' plus yesterday, today and tomorrow.
            Case "last year" : CboValue2.Visible = False
            Case "this year" : CboValue2.Visible = False
            Case "next year" : CboValue2.Visible = False
            Case "last quarter" : CboValue2.Visible = False
            Case "this quarter" : CboValue2.Visible = False
            Case "next quarter" : CboValue2.Visible = False
            Case "last month" : CboValue2.Visible = False
            Case "this month" : CboValue2.Visible = False
            Case "next month" : CboValue2.Visible = False
            Case "last week" : CboValue2.Visible = False
            Case "this week" : CboValue2.Visible = False
            Case "next week" : CboValue2.Visible = False
            Case "yesterday" : CboValue2.Visible = False
            Case "today" : CboValue2.Visible = False
            Case "tomorrow" : CboValue2.Visible = False
            ' Any text outside the lists above falls through to here, including a filter text that
            ' matches no branch at all. Here the value box is made visible again, so the user can
            ' supply a value.
            Case Else
                CboValue2.Visible = True
        End Select

    End Sub

    ''' <summary>
    ''' Handles CboFilter3 with the same phrase list and rules as the CboFilter2 handler, but acts
    ''' only on CboValue3. If a phrase is added to or removed from one handler, the other two must
    ''' change the same way, or the three filter rows will behave differently for the same choice.
    ''' </summary>
    Private Sub Cbofilter3_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter3.SelectedIndexChanged

        Dim value As String = sender.name
        ' Reads the text through late binding on sender, just as the CboFilter2 handler does.
        Dim Item As String = sender.text

        ' Comparison ignores case and must match the whole text. For example, "THIS MONTH" hides
        ' CboValue3, while any text not listed shows it.
        Select Case Item
            Case "on sunday" : CboValue3.Visible = False
            Case "on monday" : CboValue3.Visible = False
            Case "on tuesday" : CboValue3.Visible = False
            Case "on wednesday" : CboValue3.Visible = False
            Case "on thursday" : CboValue3.Visible = False
            Case "on friday" : CboValue3.Visible = False
            Case "on saturday" : CboValue3.Visible = False
            Case "on day 1" : CboValue3.Visible = False
            Case "on day 2" : CboValue3.Visible = False
            Case "on day 3" : CboValue3.Visible = False
            Case "on day 4" : CboValue3.Visible = False
            Case "on day 5" : CboValue3.Visible = False
            Case "on day 6" : CboValue3.Visible = False
            Case "on day 7" : CboValue3.Visible = False
            Case "on day 8" : CboValue3.Visible = False
            Case "on day 9" : CboValue3.Visible = False
            Case "on day 10" : CboValue3.Visible = False
            Case "on day 11" : CboValue3.Visible = False
            Case "on day 12" : CboValue3.Visible = False
            Case "on day 13" : CboValue3.Visible = False
            Case "on day 14" : CboValue3.Visible = False
            Case "on day 15" : CboValue3.Visible = False
            Case "on day 16" : CboValue3.Visible = False
            Case "on day 17" : CboValue3.Visible = False
            Case "on day 18" : CboValue3.Visible = False
            Case "on day 19" : CboValue3.Visible = False
            Case "on day 20" : CboValue3.Visible = False
            Case "on day 21" : CboValue3.Visible = False
            Case "on day 22" : CboValue3.Visible = False
            Case "on day 23" : CboValue3.Visible = False
            Case "on day 24" : CboValue3.Visible = False
            Case "on day 25" : CboValue3.Visible = False
            Case "on day 26" : CboValue3.Visible = False
            Case "on day 27" : CboValue3.Visible = False
            Case "on day 28" : CboValue3.Visible = False
            Case "on day 29" : CboValue3.Visible = False
            Case "on day 30" : CboValue3.Visible = False
            Case "on day 31" : CboValue3.Visible = False
            ' The month group here matches the one in the other handlers. Keep them identical.
            Case "july" : CboValue3.Visible = False
            Case "august" : CboValue3.Visible = False
            Case "september" : CboValue3.Visible = False
            Case "october" : CboValue3.Visible = False
            Case "november" : CboValue3.Visible = False
            Case "december" : CboValue3.Visible = False
            Case "january" : CboValue3.Visible = False
            Case "february" : CboValue3.Visible = False
            Case "march" : CboValue3.Visible = False
            Case "april" : CboValue3.Visible = False
            Case "may" : CboValue3.Visible = False
            Case "june" : CboValue3.Visible = False
            Case "quarter 1" : CboValue3.Visible = False
            Case "quarter 2" : CboValue3.Visible = False
            Case "quarter 3" : CboValue3.Visible = False
            Case "quarter 4" : CboValue3.Visible = False
            Case "last year" : CboValue3.Visible = False
            Case "this year" : CboValue3.Visible = False
            Case "next year" : CboValue3.Visible = False
            Case "last quarter" : CboValue3.Visible = False
            Case "this quarter" : CboValue3.Visible = False
            Case "next quarter" : CboValue3.Visible = False
            Case "last month" : CboValue3.Visible = False
            Case "this month" : CboValue3.Visible = False
            Case "next month" : CboValue3.Visible = False
            Case "last week" : CboValue3.Visible = False
            Case "this week" : CboValue3.Visible = False
            Case "next week" : CboValue3.Visible = False
            Case "yesterday" : CboValue3.Visible = False
            Case "today" : CboValue3.Visible = False
            Case "tomorrow" : CboValue3.Visible = False
            ' Restores CboValue3 when the chosen filter is not a date period, so a box hidden by
            ' an earlier choice reappears.
            Case Else
                CboValue3.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Handles CboFilter4 and sets only CboValue4.Visible. It uses the same phrase list as the
    ''' CboFilter2 and CboFilter3 handlers.
    ''' </summary>
    Private Sub Cbofilter4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter4.SelectedIndexChanged
        Dim value As String = sender.name
        ' Reads the new filter text through late binding. A sender without a Text member fails at
        ' run time.
        Dim Item As String = sender.text


        ' As in the other two handlers, matching ignores case but needs the full phrase. For
        ' example, "Tomorrow" hides CboValue4, and "on day 0" falls to Case Else and shows it.
        Select Case Item
            Case "on sunday" : CboValue4.Visible = False
            Case "on monday" : CboValue4.Visible = False
            Case "on tuesday" : CboValue4.Visible = False
            Case "on wednesday" : CboValue4.Visible = False
            Case "on thursday" : CboValue4.Visible = False
            Case "on friday" : CboValue4.Visible = False
            Case "on saturday" : CboValue4.Visible = False
            Case "on day 1" : CboValue4.Visible = False
            Case "on day 2" : CboValue4.Visible = False
            Case "on day 3" : CboValue4.Visible = False
            Case "on day 4" : CboValue4.Visible = False
            Case "on day 5" : CboValue4.Visible = False
            Case "on day 6" : CboValue4.Visible = False
            Case "on day 7" : CboValue4.Visible = False
            Case "on day 8" : CboValue4.Visible = False
            Case "on day 9" : CboValue4.Visible = False
            Case "on day 10" : CboValue4.Visible = False
            Case "on day 11" : CboValue4.Visible = False
            Case "on day 12" : CboValue4.Visible = False
            Case "on day 13" : CboValue4.Visible = False
            Case "on day 14" : CboValue4.Visible = False
            Case "on day 15" : CboValue4.Visible = False
            Case "on day 16" : CboValue4.Visible = False
            Case "on day 17" : CboValue4.Visible = False
            Case "on day 18" : CboValue4.Visible = False
            Case "on day 19" : CboValue4.Visible = False
            Case "on day 20" : CboValue4.Visible = False
            Case "on day 21" : CboValue4.Visible = False
            Case "on day 22" : CboValue4.Visible = False
            Case "on day 23" : CboValue4.Visible = False
            Case "on day 24" : CboValue4.Visible = False
            Case "on day 25" : CboValue4.Visible = False
            Case "on day 26" : CboValue4.Visible = False
            Case "on day 27" : CboValue4.Visible = False
            Case "on day 28" : CboValue4.Visible = False
            Case "on day 29" : CboValue4.Visible = False
            Case "on day 30" : CboValue4.Visible = False
            Case "on day 31" : CboValue4.Visible = False
            Case "july" : CboValue4.Visible = False
            Case "august" : CboValue4.Visible = False
            Case "september" : CboValue4.Visible = False
            Case "october" : CboValue4.Visible = False
            Case "november" : CboValue4.Visible = False
            Case "december" : CboValue4.Visible = False
            Case "january" : CboValue4.Visible = False
            Case "february" : CboValue4.Visible = False
            Case "march" : CboValue4.Visible = False
            Case "april" : CboValue4.Visible = False
            Case "may" : CboValue4.Visible = False
            Case "june" : CboValue4.Visible = False
            ' Quarter phrases here must stay in step with the quarter branches in the other two
            ' handlers.
            Case "quarter 1" : CboValue4.Visible = False
            Case "quarter 2" : CboValue4.Visible = False
            Case "quarter 3" : CboValue4.Visible = False
            Case "quarter 4" : CboValue4.Visible = False
            Case "last year" : CboValue4.Visible = False
            Case "this year" : CboValue4.Visible = False
            Case "next year" : CboValue4.Visible = False
            Case "last quarter" : CboValue4.Visible = False
            Case "this quarter" : CboValue4.Visible = False
            Case "next quarter" : CboValue4.Visible = False
            Case "last month" : CboValue4.Visible = False
            Case "this month" : CboValue4.Visible = False
            Case "next month" : CboValue4.Visible = False
            Case "last week" : CboValue4.Visible = False
            Case "this week" : CboValue4.Visible = False
            Case "next week" : CboValue4.Visible = False
            Case "yesterday" : CboValue4.Visible = False
            Case "today" : CboValue4.Visible = False
            Case "tomorrow" : CboValue4.Visible = False
            ' Shows CboValue4 for any non-date filter, so its visibility always follows the latest
            ' selection in CboFilter4.
            Case Else
                CboValue4.Visible = True
        End Select
    End Sub
End Class

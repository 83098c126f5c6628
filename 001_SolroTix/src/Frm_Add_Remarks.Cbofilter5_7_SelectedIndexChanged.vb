' Hides or shows three value combo boxes on the remarks form according to the period term chosen
' in the matching filter combo box. Each of the three SelectedIndexChanged handlers reads its
' filter's text and compares it with the same 69 terms: a weekday, a day of the month, a month, a
' quarter, a relative year, quarter, month or week, or yesterday, today or tomorrow. A match hides
' the paired value box, and any other text shows it. The handlers share no state and never call
' one another: filter 5 drives only CboValue5, filter 6 only CboValue6, and filter 7 only
' CboValue7. The Option Compare Text setting on this line governs every string comparison below,
' so all three handlers match without regard to case.
Option Compare Text

Partial Public Class Frm_Add_Remarks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides CboValue5 when the filter's text is one of the fixed or relative period terms, and
    ''' shows it for anything else. The same term list is repeated word for word in the handlers for
    ''' filters 6 and 7. A term added or removed here must be changed in all three, or the filters
    ''' will treat the same choice differently.
    ''' </summary>
    Private Sub Cbofilter5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter5.SelectedIndexChanged
        ' Name is also read by late binding, and this read runs before the Text read, so a sender
        ' lacking a Name property raises a MissingMemberException here before any visibility is
        ' changed.
        Dim senderName As String = sender.name

        ' sender is typed as Object, so Text is read by late binding. This compiles only with
        ' Option Strict off, and a sender without a Text property fails at run time rather than at
        ' compile time.
        Dim TEXTx As String = sender.text

        ' Option Compare Text at the top of the file makes these = comparisons case-insensitive,
        ' so "On Sunday" or "TODAY" still match. With binary comparison, only exactly lowercase
        ' items would hide the box. Apart from case, matching is exact: nothing is trimmed, so "
        ' today" or "today " falls through to the Else branch and shows the box.
        If TEXTx = "on sunday" Then
            ' The first matching branch sets Visible to False and skips the rest. Every listed
            ' term is distinct, so the order of the branches never changes the outcome, only how
            ' many comparisons run before a match.
            CboValue5.Visible = False
        ElseIf TEXTx = "on monday" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on tuesday" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on wednesday" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on thursday" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on friday" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on saturday" Then
            ' The seven weekday terms end here. Each is the word on followed by a full day name,
            ' so an abbreviated form such as on sat matches nothing and shows the box.
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 1" Then
            ' Days of the month run from on day 1 to on day 31 as plain numbers without padding,
            ' so on day 01 or on day 32 is not in the list and leaves CboValue5 visible.
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 2" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 3" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 4" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 5" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 6" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 7" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 8" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 9" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 10" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 11" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 12" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 13" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 14" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 15" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 16" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 17" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 18" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 19" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 20" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 21" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 22" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 23" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 24" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 25" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 26" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 27" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 28" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 29" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 30" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "on day 31" Then
            ' on day 31 is listed like every other day, whatever the length of a month. The test
            ' looks only at the text and never at a date.
            CboValue5.Visible = False
        ElseIf TEXTx = "july" Then
            ' The twelve month names start at july and wrap round to june. Each branch is an
            ' equality test, so a month could sit anywhere in the chain and still match the same
            ' text.
            CboValue5.Visible = False
        ElseIf TEXTx = "august" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "september" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "october" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "november" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "december" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "january" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "february" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "march" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "april" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "may" Then
            ' may is compared as a whole string, not as a word inside the text. May therefore
            ' matches through case-insensitive comparison, while may 5 does not.
            CboValue5.Visible = False
        ElseIf TEXTx = "june" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "quarter 1" Then
            ' Quarters are written as quarter and a digit from 1 to 4, so Q1 or quarter one falls
            ' through to the Else branch.
            CboValue5.Visible = False
        ElseIf TEXTx = "quarter 2" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "quarter 3" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "quarter 4" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "last year" Then
            ' From here, last, this and next are each paired with year, quarter, month and week,
            ' making twelve relative terms in all. They are followed by yesterday, today and
            ' tomorrow.
            CboValue5.Visible = False
        ElseIf TEXTx = "this year" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "next year" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "last quarter" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "this quarter" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "next quarter" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "last month" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "this month" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "next month" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "last week" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "this week" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "next week" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "yesterday" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "today" Then
            CboValue5.Visible = False
        ElseIf TEXTx = "tomorrow" Then
            ' tomorrow is the sixty-ninth and last hiding term. Text that matched none of the
            ' branches above reaches the Else below.
            CboValue5.Visible = False

        Else
            ' This branch is needed because the box may have been hidden by an earlier choice.
            ' Without it, switching from "today" to a term outside the list would leave the value
            ' box hidden. Empty text also lands here and shows the box.
            CboValue5.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Same rule as the filter 5 handler, applied to CboValue6. Keep its term list identical to the
    ''' other two handlers.
    ''' </summary>
    Private Sub Cbofilter6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter6.SelectedIndexChanged
        ' When the event is raised through the Handles clause, sender is CboFilter6, so the values
        ' read here are that control's Name and Text.
        Dim senderName As String = sender.name

        ' The filter's Text is read, not its SelectedItem, so the displayed string decides the
        ' match, whatever kind of object the selected item is.
        Dim TEXTx As String = sender.text

        ' Case is ignored here as well, for the same file-wide reason given in the filter 5
        ' handler.
        If TEXTx = "on sunday" Then
            ' Each hiding branch touches only CboValue6. CboValue5 and CboValue7 are left as they
            ' were, so the three value boxes change independently.
            CboValue6.Visible = False
        ElseIf TEXTx = "on monday" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on tuesday" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on wednesday" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on thursday" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on friday" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on saturday" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 1" Then
            ' Setting Visible to False on a box that is already hidden changes nothing. Moving
            ' from one listed term to another keeps CboValue6 hidden, and only a move to an
            ' unlisted term brings it back.
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 2" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 3" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 4" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 5" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 6" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 7" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 8" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 9" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 10" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 11" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 12" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 13" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 14" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 15" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 16" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 17" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 18" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 19" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 20" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 21" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 22" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 23" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 24" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 25" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 26" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 27" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 28" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 29" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 30" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "on day 31" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "july" Then
            ' Hiding the value box neither clears nor resets it. Only Visible is changed, so
            ' whatever CboValue6 held stays in it while it is hidden.
            CboValue6.Visible = False
        ElseIf TEXTx = "august" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "september" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "october" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "november" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "december" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "january" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "february" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "march" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "april" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "may" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "june" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "quarter 1" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "quarter 2" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "quarter 3" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "quarter 4" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "last year" Then
            ' Option Compare Text also follows the system locale's text sort rules rather than an
            ' ordinal comparison, so matching depends on the culture the program runs under as
            ' well as on case.
            CboValue6.Visible = False
        ElseIf TEXTx = "this year" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "next year" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "last quarter" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "this quarter" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "next quarter" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "last month" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "this month" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "next month" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "last week" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "this week" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "next week" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "yesterday" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "today" Then
            CboValue6.Visible = False
        ElseIf TEXTx = "tomorrow" Then
            ' This is the last hiding term for filter 6. Nothing runs after the If block, so a
            ' change of visibility is the handler's only effect.
            CboValue6.Visible = False

        Else
            ' Resets visibility for any choice outside the list, so the box reappears after a
            ' hiding term is replaced.
            CboValue6.Visible = True
        End If
    End Sub


    ''' <summary>
    ''' Same rule as the filter 5 handler, applied to CboValue7. Keep its term list identical to the
    ''' other two handlers.
    ''' </summary>
    Private Sub Cbofilter7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter7.SelectedIndexChanged
        ' Nothing in this handler depends on state left by the filter 5 or filter 6 handlers, so
        ' the three may fire in any order and each value box follows only its own filter.
        Dim senderName As String = sender.name

        Dim TEXTx As String = sender.text

        ' Case is ignored here as well, for the same file-wide reason given in the filter 5
        ' handler.
        If TEXTx = "on sunday" Then
            ' As in the other handlers, the chain stops at the first match. At most 69 comparisons
            ' run for one change, and the full count runs only for text outside the list.
            CboValue7.Visible = False
        ElseIf TEXTx = "on monday" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on tuesday" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on wednesday" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on thursday" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on friday" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on saturday" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 1" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 2" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 3" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 4" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 5" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 6" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 7" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 8" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 9" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 10" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 11" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 12" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 13" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 14" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 15" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 16" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 17" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 18" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 19" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 20" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 21" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 22" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 23" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 24" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 25" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 26" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 27" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 28" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 29" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 30" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "on day 31" Then
            ' on day 31 ends the day numbers here too. The weekday and day terms come first in all
            ' three handlers, in the same order.
            CboValue7.Visible = False
        ElseIf TEXTx = "july" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "august" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "september" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "october" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "november" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "december" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "january" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "february" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "march" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "april" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "may" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "june" Then
            ' june closes the month names, which run from july to june in each handler. Keeping
            ' the three lists in one order makes a missing or extra term easy to spot when they
            ' are compared.
            CboValue7.Visible = False
        ElseIf TEXTx = "quarter 1" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "quarter 2" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "quarter 3" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "quarter 4" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "last year" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "this year" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "next year" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "last quarter" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "this quarter" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "next quarter" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "last month" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "this month" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "next month" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "last week" Then
            ' The week terms are the last of the paired relative group. The day-level relative
            ' terms that follow are single words.
            CboValue7.Visible = False
        ElseIf TEXTx = "this week" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "next week" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "yesterday" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "today" Then
            CboValue7.Visible = False
        ElseIf TEXTx = "tomorrow" Then
            ' tomorrow is the final hiding term for filter 7. Anything else, including a listed
            ' term with different punctuation such as on day-5, reaches the Else and shows
            ' CboValue7.
            CboValue7.Visible = False

        Else
            ' Resets visibility for any choice outside the list, so the box reappears after a
            ' hiding term is replaced.
            CboValue7.Visible = True
        End If
    End Sub


End Class

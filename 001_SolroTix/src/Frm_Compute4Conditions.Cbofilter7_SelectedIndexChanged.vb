' Keeps the value inputs of two filter rows in step with the condition chosen in each row's filter
' combo box: condition phrases that already name a date or period hide the row's value box, and
' "between" shows a second value box with its label. Both handlers follow the same two steps,
' first a Select Case for the main value box and then an If for the second box. Each pass sets all
' three controls, so what is visible depends only on the current text. Option Compare Text makes
' every string comparison here ignore case.
Option Compare Text
Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whenever the row 7 filter combo's selection changes. It works out the visibility of
    ''' CboValue7, Label14 and Cbo_BW_Value7 from the chosen text alone, without reading any earlier
    ''' state, so the controls can't drift out of step across repeated changes.
    ''' </summary>
    Private Sub Cbofilter7_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter7.SelectedIndexChanged
        ' sender is typed As Object, so reading name and text is late bound and resolved at run
        ' time against the combo box that raised the event.
        Dim Comp As String = sender.name
        ' The displayed text is used rather than the index, so a match depends on the item wording
        ' and not its position. "Today" and "today" match alike under Option Compare Text.
        Dim Value As String = sender.text
        ' Each listed phrase fully fixes the date being compared, so no extra value is needed and
        ' the value box is hidden. Anything not listed reaches Case Else and shows the box.
        Select Case Value
            Case "on sunday"
                CboValue7.Visible = False
            Case "on monday"
                CboValue7.Visible = False
            Case "on tuesday"
                CboValue7.Visible = False
            Case "on wednesday"
                CboValue7.Visible = False
            Case "on thursday"
                CboValue7.Visible = False
            Case "on friday"
                CboValue7.Visible = False
            Case "on saturday"
                CboValue7.Visible = False
            ' Day-of-month phrases are listed one by one from 1 to 31 because Select Case compares
            ' whole strings. A phrase such as "on day 32" would not match and would fall through
            ' to Case Else.
            Case "on day 1"
                CboValue7.Visible = False
            Case "on day 2"
                CboValue7.Visible = False
            Case "on day 3"
                CboValue7.Visible = False
            Case "on day 4"
                CboValue7.Visible = False
            Case "on day 5"
                CboValue7.Visible = False
            Case "on day 6"
                CboValue7.Visible = False
            Case "on day 7"
                CboValue7.Visible = False
            Case "on day 8"
                CboValue7.Visible = False
            Case "on day 9"
                CboValue7.Visible = False
            Case "on day 10"
                CboValue7.Visible = False
            Case "on day 11"
                CboValue7.Visible = False
            Case "on day 12"
                CboValue7.Visible = False
            Case "on day 13"
                CboValue7.Visible = False
            Case "on day 14"
                CboValue7.Visible = False
            Case "on day 15"
                CboValue7.Visible = False
            Case "on day 16"
                CboValue7.Visible = False
            Case "on day 17"
                CboValue7.Visible = False
            Case "on day 18"
                CboValue7.Visible = False
            Case "on day 19"
                CboValue7.Visible = False
            Case "on day 20"
                CboValue7.Visible = False
            Case "on day 21"
                CboValue7.Visible = False
            Case "on day 22"
                CboValue7.Visible = False
            Case "on day 23"
                CboValue7.Visible = False
            Case "on day 24"
                CboValue7.Visible = False
            Case "on day 25"
                CboValue7.Visible = False
            Case "on day 26"
                CboValue7.Visible = False
            Case "on day 27"
                CboValue7.Visible = False
            Case "on day 28"
                CboValue7.Visible = False
            Case "on day 29"
                CboValue7.Visible = False
            Case "on day 30"
                CboValue7.Visible = False
            Case "on day 31"
                CboValue7.Visible = False
            ' Month names are compared as whole strings, so "may" matches only the exact text
            ' "may" (in any case), not some longer text that contains it.
            Case "july"
                CboValue7.Visible = False
            Case "august"
                CboValue7.Visible = False
            Case "september"
                CboValue7.Visible = False
            Case "october"
                CboValue7.Visible = False
            Case "november"
                CboValue7.Visible = False
            Case "december"
                CboValue7.Visible = False
            Case "january"
                CboValue7.Visible = False
            Case "february"
                CboValue7.Visible = False
            Case "march"
                CboValue7.Visible = False
            Case "april"
                CboValue7.Visible = False
            Case "may"
                CboValue7.Visible = False
            Case "june"
                CboValue7.Visible = False
            ' Quarter numbers, like the day numbers, must match exactly. "quarter 5" would show
            ' the value box.
            Case "quarter 1"
                CboValue7.Visible = False
            Case "quarter 2"
                CboValue7.Visible = False
            Case "quarter 3"
                CboValue7.Visible = False
            Case "quarter 4"
                CboValue7.Visible = False
            ' Relative periods from year down to day also hide the value box, because they name
            ' their range without any user input.
            Case "last year"
                CboValue7.Visible = False
            Case "this year"
                CboValue7.Visible = False
            Case "next year"
                CboValue7.Visible = False
            Case "last quarter"
                CboValue7.Visible = False
            Case "this quarter"
                CboValue7.Visible = False
            Case "next quarter"
                CboValue7.Visible = False
            Case "last month"
                CboValue7.Visible = False
            Case "this month"
                CboValue7.Visible = False
            Case "next month"
                CboValue7.Visible = False
            Case "last week"
                CboValue7.Visible = False
            Case "this week"
                CboValue7.Visible = False
            Case "next week"
                CboValue7.Visible = False
            Case "yesterday"
                CboValue7.Visible = False
            Case "today"
                CboValue7.Visible = False
            Case "tomorrow"
                CboValue7.Visible = False
            ' Every text not listed above lands here, including "between", so "between" shows both
            ' the main value box and, through the If below, the second one.
            Case Else
                CboValue7.Visible = True

        End Select

        ' This check is kept apart from the Select Case because "between" needs one box more than
        ' Case Else gives. Example: selecting "Between" makes CboValue7, Label14 and Cbo_BW_Value7
        ' all visible. Switching then to "today" hides all three.
        If Value = "between" Then
            Label14.Visible = True
            Cbo_BW_Value7.Visible = True
        Else
            ' The second box and its label are hidden for every other choice, so leaving "between"
            ' doesn't leave a stale second input on screen.
            Label14.Visible = False
            Cbo_BW_Value7.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' The row 8 handler repeats the row 7 logic for CboValue8, Label15 and Cbo_BW_Value8. A change
    ''' to the phrase list or the "between" rule has to be made in both handlers to keep the rows
    ''' consistent.
    ''' </summary>
    Private Sub Cbofilter8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter8.SelectedIndexChanged
        Dim Comp As String = sender.name
        ' The text is read late bound from the combo box that raised the event, and under Option
        ' Compare Text it is compared without regard to case.
        Dim Value As String = sender.text
        ' The same phrase list as row 7 decides whether CboValue8 is hidden. Any other text shows
        ' it.
        Select Case Value
            Case "on sunday"
                CboValue8.Visible = False
            Case "on monday"
                CboValue8.Visible = False
            Case "on tuesday"
                CboValue8.Visible = False
            Case "on wednesday"
                CboValue8.Visible = False
            Case "on thursday"
                CboValue8.Visible = False
            Case "on friday"
                CboValue8.Visible = False
            Case "on saturday"
                CboValue8.Visible = False
            Case "on day 1"
                CboValue8.Visible = False
            Case "on day 2"
                CboValue8.Visible = False
            Case "on day 3"
                CboValue8.Visible = False
            Case "on day 4"
                CboValue8.Visible = False
            Case "on day 5"
                CboValue8.Visible = False
            Case "on day 6"
                CboValue8.Visible = False
            Case "on day 7"
                CboValue8.Visible = False
            Case "on day 8"
                CboValue8.Visible = False
            Case "on day 9"
                CboValue8.Visible = False
            Case "on day 10"
                CboValue8.Visible = False
            Case "on day 11"
                CboValue8.Visible = False
            Case "on day 12"
                CboValue8.Visible = False
            Case "on day 13"
                CboValue8.Visible = False
            Case "on day 14"
                CboValue8.Visible = False
            Case "on day 15"
                CboValue8.Visible = False
            Case "on day 16"
                CboValue8.Visible = False
            Case "on day 17"
                CboValue8.Visible = False
            Case "on day 18"
                CboValue8.Visible = False
            Case "on day 19"
                CboValue8.Visible = False
            Case "on day 20"
                CboValue8.Visible = False
            Case "on day 21"
                CboValue8.Visible = False
            Case "on day 22"
                CboValue8.Visible = False
            Case "on day 23"
                CboValue8.Visible = False
            Case "on day 24"
                CboValue8.Visible = False
            Case "on day 25"
                CboValue8.Visible = False
            Case "on day 26"
                CboValue8.Visible = False
            Case "on day 27"
                CboValue8.Visible = False
            Case "on day 28"
                CboValue8.Visible = False
            Case "on day 29"
                CboValue8.Visible = False
            Case "on day 30"
                CboValue8.Visible = False
            Case "on day 31"
                CboValue8.Visible = False
            Case "july"
                CboValue8.Visible = False
            Case "august"
                CboValue8.Visible = False
            Case "september"
                CboValue8.Visible = False
            Case "october"
                CboValue8.Visible = False
            Case "november"
                CboValue8.Visible = False
            Case "december"
                CboValue8.Visible = False
            Case "january"
                CboValue8.Visible = False
            Case "february"
                CboValue8.Visible = False
            Case "march"
                CboValue8.Visible = False
            Case "april"
                CboValue8.Visible = False
            Case "may"
                CboValue8.Visible = False
            Case "june"
                CboValue8.Visible = False
            Case "quarter 1"
                CboValue8.Visible = False
            Case "quarter 2"
                CboValue8.Visible = False
            Case "quarter 3"
                CboValue8.Visible = False
            Case "quarter 4"
                CboValue8.Visible = False
            Case "last year"
                CboValue8.Visible = False
            Case "this year"
                CboValue8.Visible = False
            Case "next year"
                CboValue8.Visible = False
            Case "last quarter"
                CboValue8.Visible = False
            Case "this quarter"
                CboValue8.Visible = False
            Case "next quarter"
                CboValue8.Visible = False
            Case "last month"
                CboValue8.Visible = False
            Case "this month"
                CboValue8.Visible = False
            Case "next month"
                CboValue8.Visible = False
            Case "last week"
                CboValue8.Visible = False
            Case "this week"
                CboValue8.Visible = False
            Case "next week"
                CboValue8.Visible = False
            Case "yesterday"
                CboValue8.Visible = False
            Case "today"
                CboValue8.Visible = False
            Case "tomorrow"
                CboValue8.Visible = False
            ' As in row 7, "between" reaches this branch, so CboValue8 stays visible to hold the
            ' first bound.
            Case Else
                CboValue8.Visible = True

        End Select

        ' Only an exact match of "between", in any case, shows Label15 and Cbo_BW_Value8. "between
        ' dates" would not match.
        If Value = "between" Then
            Label15.Visible = True
            Cbo_BW_Value8.Visible = True
        Else
            ' Every other choice hides the second box and its label, resetting whatever an earlier
            ' "between" selection had shown.
            Label15.Visible = False
            Cbo_BW_Value8.Visible = False
        End If

    End Sub

End Class

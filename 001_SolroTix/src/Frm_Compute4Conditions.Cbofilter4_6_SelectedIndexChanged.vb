' Chooses which value controls to show for filter conditions four, five and six of the form, based
' on the operator text picked in each condition's filter combo box. Each condition has its own
' handler, wired through Handles to that combo's SelectedIndexChanged event. Each handler touches
' only its own condition's value box, between box and label, so the three share no state and may
' fire in any order. Within a handler, the Select decides the first value box and a separate If
' decides the between controls, so every call sets all three controls. Option Compare Text applies
' to every string comparison in this file, including Select Case and "=".
Option Compare Text

Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows or hides the value controls of condition four when its operator changes. Operators
    ''' that already name a weekday, day of month, month, quarter or relative period hide the first
    ''' value box. Every other text shows it, including an empty or unrecognised one. This only runs
    ''' on an index change, so until then the controls keep whatever visibility they start with.
    ''' </summary>
    Private Sub Cbofilter4_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter4.SelectedIndexChanged
        ' sender is typed Object, so .name and .text are resolved late-bound at run time. This
        ' compiles only while Option Strict is off for the file, and a sender without those
        ' members would throw a MissingMemberException when the event fires.
        Dim Name As String = sender.name
        ' The operator is read late-bound from the sender's Text, not from a typed item. Option
        ' Compare Text makes the Case and "=" tests below ignore case, so "On Monday" matches "on
        ' monday". Otherwise a match must be exact: an extra space or other wording falls to Case
        ' Else and shows the box.
        Dim Value As String = sender.text

        ' Every listed Case does the same thing, and their order has no effect. The list must stay
        ' the same in all three handlers, or one operator would behave differently in different
        ' conditions.
        Select Case Value
            ' For example, picking "On Friday" matches its Case and hides CboValue4. The If below
            ' then sees a value other than "between" and hides Label11 and Cbo_BW_Value4 as well,
            ' so none of the condition's value controls stay on screen.
            Case "on sunday"
                ' Only CboValue4 is changed inside the Select. Label11 and Cbo_BW_Value4 are left
                ' entirely to the If after it.
                CboValue4.Visible = False
            Case "on monday"
                CboValue4.Visible = False
            Case "on tuesday"
                CboValue4.Visible = False
            Case "on wednesday"
                CboValue4.Visible = False
            Case "on thursday"
                CboValue4.Visible = False
            Case "on friday"
                CboValue4.Visible = False
            Case "on saturday"
                CboValue4.Visible = False
            ' Days of the month run from 1 to 31, written without leading zeros. "on day 32" or
            ' "on day 01" matches nothing here, because text comparison ignores case but not extra
            ' characters, so those texts show the value box.
            Case "on day 1"
                CboValue4.Visible = False
            Case "on day 2"
                CboValue4.Visible = False
            Case "on day 3"
                CboValue4.Visible = False
            Case "on day 4"
                CboValue4.Visible = False
            Case "on day 5"
                CboValue4.Visible = False
            Case "on day 6"
                CboValue4.Visible = False
            Case "on day 7"
                CboValue4.Visible = False
            Case "on day 8"
                CboValue4.Visible = False
            Case "on day 9"
                CboValue4.Visible = False
            Case "on day 10"
                CboValue4.Visible = False
            Case "on day 11"
                CboValue4.Visible = False
            Case "on day 12"
                CboValue4.Visible = False
            Case "on day 13"
                CboValue4.Visible = False
            Case "on day 14"
                CboValue4.Visible = False
            Case "on day 15"
                CboValue4.Visible = False
            Case "on day 16"
                CboValue4.Visible = False
            Case "on day 17"
                CboValue4.Visible = False
            Case "on day 18"
                CboValue4.Visible = False
            Case "on day 19"
                CboValue4.Visible = False
            Case "on day 20"
                CboValue4.Visible = False
            Case "on day 21"
                CboValue4.Visible = False
            Case "on day 22"
                CboValue4.Visible = False
            Case "on day 23"
                CboValue4.Visible = False
            Case "on day 24"
                CboValue4.Visible = False
            Case "on day 25"
                CboValue4.Visible = False
            Case "on day 26"
                CboValue4.Visible = False
            Case "on day 27"
                CboValue4.Visible = False
            Case "on day 28"
                CboValue4.Visible = False
            Case "on day 29"
                CboValue4.Visible = False
            Case "on day 30"
                CboValue4.Visible = False
            Case "on day 31"
                CboValue4.Visible = False
            ' The list starts at July, but each Case is tested in turn until one matches, so the
            ' order changes nothing. "MAY" and "May" both match "may".
            Case "july"
                CboValue4.Visible = False
            Case "august"
                CboValue4.Visible = False
            Case "september"
                CboValue4.Visible = False
            Case "october"
                CboValue4.Visible = False
            Case "november"
                CboValue4.Visible = False
            Case "december"
                CboValue4.Visible = False
            Case "january"
                CboValue4.Visible = False
            Case "february"
                CboValue4.Visible = False
            Case "march"
                CboValue4.Visible = False
            Case "april"
                CboValue4.Visible = False
            Case "may"
                CboValue4.Visible = False
            Case "june"
                CboValue4.Visible = False
            ' Quarter operators accept only the numbers 1 to 4, spelled with exactly this spacing.
            ' "quarter1" without the space falls to Case Else.
            Case "quarter 1"
                CboValue4.Visible = False
            Case "quarter 2"
                CboValue4.Visible = False
            Case "quarter 3"
                CboValue4.Visible = False
            Case "quarter 4"
                CboValue4.Visible = False
            ' Relative periods cover year, quarter, month and week, each with last, this and next.
            ' They hide the box the same way the fixed dates do.
            Case "last year"
                CboValue4.Visible = False
            Case "this year"
                CboValue4.Visible = False
            Case "next year"
                CboValue4.Visible = False
            Case "last quarter"
                CboValue4.Visible = False
            Case "this quarter"
                CboValue4.Visible = False
            Case "next quarter"
                CboValue4.Visible = False
            Case "last month"
                CboValue4.Visible = False
            Case "this month"
                CboValue4.Visible = False
            Case "next month"
                CboValue4.Visible = False
            Case "last week"
                CboValue4.Visible = False
            Case "this week"
                CboValue4.Visible = False
            Case "next week"
                CboValue4.Visible = False
            ' The single-day operators close the list. A new date operator needs its own Case here
            ' and in both other handlers.
            Case "yesterday"
                CboValue4.Visible = False
            Case "today"
                CboValue4.Visible = False
            Case "tomorrow"
                CboValue4.Visible = False

            ' "between" also lands here, so the first value box stays visible and the check below
            ' adds the second box beside it.
            Case Else
                ' Visibility is assigned on each call, even when it is already true, so an
                ' unlisted operator always leaves CboValue4 shown, whatever its state before.
                CboValue4.Visible = True
        End Select

        ' This runs on every change, separately from the Select above, so leaving "between" hides
        ' the second box and its label again. Hiding does not clear Cbo_BW_Value4, so any text
        ' already in it stays in the control.
        If Value = "between" Then
            ' Because comparison is by text, "Between" or "BETWEEN" also shows the second box.
            ' With "between" picked, CboValue4, Label11 and Cbo_BW_Value4 all end up visible.
            Label11.Visible = True
            Cbo_BW_Value4.Visible = True
        Else
            ' This branch also runs for each listed date operator. That is how picking one leaves
            ' all three value controls of condition four hidden at once.
            Label11.Visible = False
            Cbo_BW_Value4.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same rules as condition four, applied to CboValue5, Cbo_BW_Value5 and Label12.
    ''' </summary>
    Private Sub Cbofilter5_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter5.SelectedIndexChanged
        ' The handler reads the sender rather than CboFilter5 by name. The text examined is
        ' therefore whatever object raised the event, or was passed in a direct call.
        Dim Name As String = sender.name
        ' This is the same late-bound Text read as in condition four, under the same Option
        ' Compare Text rules.
        Dim Value As String = sender.text

        ' Keep this list the same as in the condition four and six handlers.
        Select Case Value
            ' Weekdays, days 1 to 31, months, quarters and relative periods follow, and each one
            ' hides CboValue5 exactly as in condition four.
            Case "on sunday"
                CboValue5.Visible = False
            Case "on monday"
                CboValue5.Visible = False
            Case "on tuesday"
                CboValue5.Visible = False
            Case "on wednesday"
                CboValue5.Visible = False
            Case "on thursday"
                CboValue5.Visible = False
            Case "on friday"
                CboValue5.Visible = False
            Case "on saturday"
                CboValue5.Visible = False
            Case "on day 1"
                CboValue5.Visible = False
            Case "on day 2"
                CboValue5.Visible = False
            Case "on day 3"
                CboValue5.Visible = False
            Case "on day 4"
                CboValue5.Visible = False
            Case "on day 5"
                CboValue5.Visible = False
            Case "on day 6"
                CboValue5.Visible = False
            Case "on day 7"
                CboValue5.Visible = False
            Case "on day 8"
                CboValue5.Visible = False
            Case "on day 9"
                CboValue5.Visible = False
            Case "on day 10"
                CboValue5.Visible = False
            Case "on day 11"
                CboValue5.Visible = False
            Case "on day 12"
                CboValue5.Visible = False
            Case "on day 13"
                CboValue5.Visible = False
            Case "on day 14"
                CboValue5.Visible = False
            Case "on day 15"
                CboValue5.Visible = False
            Case "on day 16"
                CboValue5.Visible = False
            Case "on day 17"
                CboValue5.Visible = False
            Case "on day 18"
                CboValue5.Visible = False
            Case "on day 19"
                CboValue5.Visible = False
            Case "on day 20"
                CboValue5.Visible = False
            Case "on day 21"
                CboValue5.Visible = False
            Case "on day 22"
                CboValue5.Visible = False
            Case "on day 23"
                CboValue5.Visible = False
            Case "on day 24"
                CboValue5.Visible = False
            Case "on day 25"
                CboValue5.Visible = False
            Case "on day 26"
                CboValue5.Visible = False
            Case "on day 27"
                CboValue5.Visible = False
            Case "on day 28"
                CboValue5.Visible = False
            Case "on day 29"
                CboValue5.Visible = False
            Case "on day 30"
                CboValue5.Visible = False
            ' "on day 31" hides the box even though some months lack that day. Only the text is
            ' checked here, never an actual date.
            Case "on day 31"
                CboValue5.Visible = False
            Case "july"
                CboValue5.Visible = False
            Case "august"
                CboValue5.Visible = False
            Case "september"
                CboValue5.Visible = False
            Case "october"
                CboValue5.Visible = False
            Case "november"
                CboValue5.Visible = False
            Case "december"
                CboValue5.Visible = False
            Case "january"
                CboValue5.Visible = False
            Case "february"
                CboValue5.Visible = False
            Case "march"
                CboValue5.Visible = False
            Case "april"
                CboValue5.Visible = False
            Case "may"
                CboValue5.Visible = False
            Case "june"
                CboValue5.Visible = False
            ' As in condition four, quarters take only the numbers 1 to 4.
            Case "quarter 1"
                CboValue5.Visible = False
            Case "quarter 2"
                CboValue5.Visible = False
            Case "quarter 3"
                CboValue5.Visible = False
            Case "quarter 4"
                CboValue5.Visible = False
            Case "last year"
                CboValue5.Visible = False
            Case "this year"
                CboValue5.Visible = False
            Case "next year"
                CboValue5.Visible = False
            Case "last quarter"
                CboValue5.Visible = False
            Case "this quarter"
                CboValue5.Visible = False
            Case "next quarter"
                CboValue5.Visible = False
            Case "last month"
                CboValue5.Visible = False
            Case "this month"
                CboValue5.Visible = False
            Case "next month"
                CboValue5.Visible = False
            Case "last week"
                CboValue5.Visible = False
            Case "this week"
                CboValue5.Visible = False
            Case "next week"
                CboValue5.Visible = False
            Case "yesterday"
                CboValue5.Visible = False
            Case "today"
                CboValue5.Visible = False
            Case "tomorrow"
                CboValue5.Visible = False

            ' Any text not in the list, including an empty one, shows CboValue5. "between" lands
            ' here too, which keeps the first box beside the second.
            Case Else
                CboValue5.Visible = True
        End Select

        ' Label12 belongs to condition five. Hiding leaves any text in Cbo_BW_Value5 in place.
        If Value = "between" Then
            ' Example: "Between" shows Label12 and Cbo_BW_Value5 next to the visible CboValue5, so
            ' condition five shows two value boxes.
            Label12.Visible = True
            Cbo_BW_Value5.Visible = True
        Else
            ' Any other operator, listed or not, hides both controls. Switching from "between" to
            ' "today" therefore hides all three controls of condition five.
            Label12.Visible = False
            Cbo_BW_Value5.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same rules as condition four, applied to CboValue6, Cbo_BW_Value6 and Label13.
    ''' </summary>
    Private Sub Cbofilter6_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter6.SelectedIndexChanged
        ' This is the same late-bound read of the sender as in the other two handlers; only the
        ' target controls differ.
        Dim Name As String = sender.name
        Dim Value As String = sender.text

        ' Keep this list the same as in the condition four and five handlers.
        Select Case Value
            ' The list is identical to conditions four and five. For example, "this quarter" hides
            ' CboValue6, and the If below then hides Label13 and Cbo_BW_Value6.
            Case "on sunday"
                CboValue6.Visible = False
            Case "on monday"
                CboValue6.Visible = False
            Case "on tuesday"
                CboValue6.Visible = False
            Case "on wednesday"
                CboValue6.Visible = False
            Case "on thursday"
                CboValue6.Visible = False
            Case "on friday"
                CboValue6.Visible = False
            Case "on saturday"
                CboValue6.Visible = False
            Case "on day 1"
                CboValue6.Visible = False
            Case "on day 2"
                CboValue6.Visible = False
            Case "on day 3"
                CboValue6.Visible = False
            Case "on day 4"
                CboValue6.Visible = False
            Case "on day 5"
                CboValue6.Visible = False
            Case "on day 6"
                CboValue6.Visible = False
            Case "on day 7"
                CboValue6.Visible = False
            Case "on day 8"
                CboValue6.Visible = False
            Case "on day 9"
                CboValue6.Visible = False
            Case "on day 10"
                CboValue6.Visible = False
            Case "on day 11"
                CboValue6.Visible = False
            Case "on day 12"
                CboValue6.Visible = False
            Case "on day 13"
                CboValue6.Visible = False
            Case "on day 14"
                CboValue6.Visible = False
            Case "on day 15"
                CboValue6.Visible = False
            Case "on day 16"
                CboValue6.Visible = False
            Case "on day 17"
                CboValue6.Visible = False
            Case "on day 18"
                CboValue6.Visible = False
            Case "on day 19"
                CboValue6.Visible = False
            Case "on day 20"
                CboValue6.Visible = False
            Case "on day 21"
                CboValue6.Visible = False
            Case "on day 22"
                CboValue6.Visible = False
            Case "on day 23"
                CboValue6.Visible = False
            Case "on day 24"
                CboValue6.Visible = False
            Case "on day 25"
                CboValue6.Visible = False
            Case "on day 26"
                CboValue6.Visible = False
            Case "on day 27"
                CboValue6.Visible = False
            Case "on day 28"
                CboValue6.Visible = False
            Case "on day 29"
                CboValue6.Visible = False
            Case "on day 30"
                CboValue6.Visible = False
            Case "on day 31"
                CboValue6.Visible = False
            Case "july"
                CboValue6.Visible = False
            Case "august"
                CboValue6.Visible = False
            Case "september"
                CboValue6.Visible = False
            Case "october"
                CboValue6.Visible = False
            Case "november"
                CboValue6.Visible = False
            Case "december"
                CboValue6.Visible = False
            Case "january"
                CboValue6.Visible = False
            Case "february"
                CboValue6.Visible = False
            Case "march"
                CboValue6.Visible = False
            Case "april"
                CboValue6.Visible = False
            Case "may"
                CboValue6.Visible = False
            Case "june"
                CboValue6.Visible = False
            ' Quarters again take only the numbers 1 to 4, with a space before the digit.
            Case "quarter 1"
                CboValue6.Visible = False
            Case "quarter 2"
                CboValue6.Visible = False
            Case "quarter 3"
                CboValue6.Visible = False
            Case "quarter 4"
                CboValue6.Visible = False
            Case "last year"
                CboValue6.Visible = False
            Case "this year"
                CboValue6.Visible = False
            Case "next year"
                CboValue6.Visible = False
            Case "last quarter"
                CboValue6.Visible = False
            Case "this quarter"
                CboValue6.Visible = False
            Case "next quarter"
                CboValue6.Visible = False
            Case "last month"
                CboValue6.Visible = False
            Case "this month"
                CboValue6.Visible = False
            Case "next month"
                CboValue6.Visible = False
            Case "last week"
                CboValue6.Visible = False
            Case "this week"
                CboValue6.Visible = False
            Case "next week"
                CboValue6.Visible = False
            Case "yesterday"
                CboValue6.Visible = False
            Case "today"
                CboValue6.Visible = False
            Case "tomorrow"
                CboValue6.Visible = False

            ' Unlisted operators, an empty text and "between" all show CboValue6.
            Case Else
                CboValue6.Visible = True
        End Select

        ' Label13 belongs to condition six. Hiding leaves any text in Cbo_BW_Value6 in place.
        If Value = "between" Then
            ' The label and the second box are shown together, only for "between", in any letter
            ' case.
            Label13.Visible = True
            Cbo_BW_Value6.Visible = True
        Else
            ' Label13 is hidden together with the second box for every other operator, whether or
            ' not CboValue6 is visible. For "quarter 2" all three are hidden; for an unlisted
            ' operator only CboValue6 stays.
            Label13.Visible = False
            Cbo_BW_Value6.Visible = False
        End If
    End Sub
End Class

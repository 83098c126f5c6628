' Toggles the value inputs beside three filter combo boxes on one form, so each filter row shows
' only the boxes its chosen filter needs. Each handler reads the text of the combo that raised the
' event, hides that row's value box for a fixed list of calendar and relative-period choices, and
' shows it for any other text. It then shows the row's second value box and its label only for
' "between". The handlers share no state and set separate controls, so rows 1, 2 and 3 never
' affect each other. Option Compare Text on this line makes every string match in them ignore
' case.
Option Compare Text

Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row 1 handler. WinForms raises SelectedIndexChanged both when the user picks an item and
    ''' when code sets the selection. The handler sets CboValue1, Label5 and Cbo_BW_Value1 purely
    ''' from the current text, so running it again with the same text gives the same result.
    ''' </summary>
    Private Sub CboFilter1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CboFilter1.SelectedIndexChanged
        ' sender is typed Object, so .name and .text are resolved by late binding at run time. The
        ' file compiles this way only while Option Strict is Off, and a sender without these
        ' members would raise MissingMemberException.
        Dim S_CboName As String = sender.name
        ' The logic depends on the item's text, not its index. Reordering or inserting items in
        ' CboFilter1's list therefore changes nothing, as long as the wording of the period items
        ' stays exactly as listed below.
        Dim S_text As String = sender.text

        ' Every listed case does the same thing; the Select only separates period choices from
        ' everything else. Under Option Compare Text the match ignores case, so "On Sunday" or "ON
        ' SUNDAY" both land on the first case and hide CboValue1.
        Select Case S_text

            Case Is = "on sunday"
                CboValue1.Visible = False
            Case Is = "on monday"
                CboValue1.Visible = False
            Case Is = "on tuesday"
                CboValue1.Visible = False
            Case Is = "on wednesday"
                CboValue1.Visible = False
            Case Is = "on thursday"
                CboValue1.Visible = False
            Case Is = "on friday"
                CboValue1.Visible = False
            Case Is = "on saturday"
                CboValue1.Visible = False
            ' Days of the month are written 1 through 31 with no leading zero. A text of "on day
            ' 01" would not match here and would fall to Case Else, leaving CboValue1 visible.
            Case Is = "on day 1"
                CboValue1.Visible = False
            Case Is = "on day 2"
                CboValue1.Visible = False
            Case Is = "on day 3"
                CboValue1.Visible = False
            Case Is = "on day 4"
                CboValue1.Visible = False
            Case Is = "on day 5"
                CboValue1.Visible = False
            Case Is = "on day 6"
                CboValue1.Visible = False
            Case Is = "on day 7"
                CboValue1.Visible = False
            Case Is = "on day 8"
                CboValue1.Visible = False
            Case Is = "on day 9"
                CboValue1.Visible = False
            Case Is = "on day 10"
                CboValue1.Visible = False
            Case Is = "on day 11"
                CboValue1.Visible = False
            Case Is = "on day 12"
                CboValue1.Visible = False
            Case Is = "on day 13"
                CboValue1.Visible = False
            Case Is = "on day 14"
                CboValue1.Visible = False
            Case Is = "on day 15"
                CboValue1.Visible = False
            Case Is = "on day 16"
                CboValue1.Visible = False
            Case Is = "on day 17"
                CboValue1.Visible = False
            Case Is = "on day 18"
                CboValue1.Visible = False
            Case Is = "on day 19"
                CboValue1.Visible = False
            Case Is = "on day 20"
                CboValue1.Visible = False
            Case Is = "on day 21"
                CboValue1.Visible = False
            Case Is = "on day 22"
                CboValue1.Visible = False
            Case Is = "on day 23"
                CboValue1.Visible = False
            Case Is = "on day 24"
                CboValue1.Visible = False
            Case Is = "on day 25"
                CboValue1.Visible = False
            Case Is = "on day 26"
                CboValue1.Visible = False
            Case Is = "on day 27"
                CboValue1.Visible = False
            Case Is = "on day 28"
                CboValue1.Visible = False
            Case Is = "on day 29"
                CboValue1.Visible = False
            Case Is = "on day 30"
                CboValue1.Visible = False
            Case Is = "on day 31"
                CboValue1.Visible = False
            ' Month names match only as full words. An abbreviation such as "jan" is not listed,
            ' so it reaches Case Else and keeps the value box visible.
            Case Is = "july"
                CboValue1.Visible = False
            Case Is = "august"
                CboValue1.Visible = False
            Case Is = "september"
                CboValue1.Visible = False
            Case Is = "october"
                CboValue1.Visible = False
            Case Is = "november"
                CboValue1.Visible = False
            Case Is = "december"
                CboValue1.Visible = False
            Case Is = "january"
                CboValue1.Visible = False
            Case Is = "february"
                CboValue1.Visible = False
            Case Is = "march"
                CboValue1.Visible = False
            Case Is = "april"
                CboValue1.Visible = False
            Case Is = "may"
                CboValue1.Visible = False
            Case Is = "june"
                CboValue1.Visible = False
            ' Quarters are written as the word, a space and 1 to 4. Forms such as "q1" or
            ' "quarter1" fall through to Case Else.
            Case Is = "quarter 1"
                CboValue1.Visible = False
            Case Is = "quarter 2"
                CboValue1.Visible = False
            Case Is = "quarter 3"
                CboValue1.Visible = False
            Case Is = "quarter 4"
                CboValue1.Visible = False
            ' Relative periods for year, quarter and month hide the box in the same way as the
            ' fixed periods above.
            Case Is = "last year"
                CboValue1.Visible = False
            Case Is = "this year"
                CboValue1.Visible = False
            Case Is = "next year"
                CboValue1.Visible = False
            Case Is = "last quarter"
                CboValue1.Visible = False
            Case Is = "this quarter"
                CboValue1.Visible = False
            Case Is = "next quarter"
                CboValue1.Visible = False
            Case Is = "last month"
                CboValue1.Visible = False
            Case Is = "this month"
                CboValue1.Visible = False
            Case Is = "next month"
                CboValue1.Visible = False


            Case Is = "last week"
                CboValue1.Visible = False
            Case Is = "this week"
                CboValue1.Visible = False
            Case Is = "next week"
                CboValue1.Visible = False


            ' Yesterday, today and tomorrow are the last group listed. Any new period option must
            ' get its own Case before Case Else, or it will show the value box.
            Case Is = "yesterday"
                CboValue1.Visible = False
            Case Is = "today"
                CboValue1.Visible = False
            Case Is = "tomorrow"
                CboValue1.Visible = False

            ' Any text not listed above shows the value box. That includes "between" and the empty
            ' text seen when nothing is selected; for example, "" falls here and sets
            ' CboValue1.Visible to True.
            Case Else
                CboValue1.Visible = True

        End Select

        ' This test runs after the Select whichever case matched. So "between" leaves CboValue1
        ' visible (from Case Else) and also shows Cbo_BW_Value1, giving the row two value boxes.
        ' The comparison ignores case here too.
        If S_text = "between" Then
            Label5.Visible = True
            Cbo_BW_Value1.Visible = True
        Else
            ' Hiding in this branch is what clears the second box when the user moves away from
            ' "between". Without it, Label5 and Cbo_BW_Value1 would stay on screen after switching
            ' to another filter.
            Label5.Visible = False
            Cbo_BW_Value1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Row 2 handler, with the same logic as row 1 but bound to CboFilter2 and driving CboValue2,
    ''' Label9 and Cbo_BW_Value2. A period option added to one row's list has to be added as a case
    ''' here as well, or the rows will treat it differently.
    ''' </summary>
    Private Sub Cbofilter2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CboFilter2.SelectedIndexChanged
        Dim S_CboName As String = sender.name
        ' As in row 1, late binding reads the text at run time, and the value is the text shown
        ' when the event fires.
        Dim S_text As String = sender.text

        ' The case list repeats the one in row 1 string for string. The rows behave alike only
        ' while the two lists stay identical.
        Select Case S_text

            Case Is = "on sunday"
                CboValue2.Visible = False
            Case Is = "on monday"
                CboValue2.Visible = False
            Case Is = "on tuesday"
                CboValue2.Visible = False
            Case Is = "on wednesday"
                CboValue2.Visible = False
            Case Is = "on thursday"
                CboValue2.Visible = False
            Case Is = "on friday"
                CboValue2.Visible = False
            Case Is = "on saturday"
                CboValue2.Visible = False
            Case Is = "on day 1"
                CboValue2.Visible = False
            Case Is = "on day 2"
                CboValue2.Visible = False
            Case Is = "on day 3"
                CboValue2.Visible = False
            Case Is = "on day 4"
                CboValue2.Visible = False
            Case Is = "on day 5"
                CboValue2.Visible = False
            Case Is = "on day 6"
                CboValue2.Visible = False
            Case Is = "on day 7"
                CboValue2.Visible = False
            Case Is = "on day 8"
                CboValue2.Visible = False
            Case Is = "on day 9"
                CboValue2.Visible = False
            Case Is = "on day 10"
                CboValue2.Visible = False
            Case Is = "on day 11"
                CboValue2.Visible = False
            Case Is = "on day 12"
                CboValue2.Visible = False
            Case Is = "on day 13"
                CboValue2.Visible = False
            Case Is = "on day 14"
                CboValue2.Visible = False
            Case Is = "on day 15"
                CboValue2.Visible = False
            Case Is = "on day 16"
                CboValue2.Visible = False
            Case Is = "on day 17"
                CboValue2.Visible = False
            Case Is = "on day 18"
                CboValue2.Visible = False
            Case Is = "on day 19"
                CboValue2.Visible = False
            Case Is = "on day 20"
                CboValue2.Visible = False
            Case Is = "on day 21"
                CboValue2.Visible = False
            Case Is = "on day 22"
                CboValue2.Visible = False
            Case Is = "on day 23"
                CboValue2.Visible = False
            Case Is = "on day 24"
                CboValue2.Visible = False
            Case Is = "on day 25"
                CboValue2.Visible = False
            Case Is = "on day 26"
                CboValue2.Visible = False
            Case Is = "on day 27"
                CboValue2.Visible = False
            Case Is = "on day 28"
                CboValue2.Visible = False
            Case Is = "on day 29"
                CboValue2.Visible = False
            Case Is = "on day 30"
                CboValue2.Visible = False
            Case Is = "on day 31"
                CboValue2.Visible = False
            ' Month cases start at july rather than january. Order does not matter here because
            ' every case has the same body and each text can match at most one case.
            Case Is = "july"
                CboValue2.Visible = False
            Case Is = "august"
                CboValue2.Visible = False
            Case Is = "september"
                CboValue2.Visible = False
            Case Is = "october"
                CboValue2.Visible = False
            Case Is = "november"
                CboValue2.Visible = False
            Case Is = "december"
                CboValue2.Visible = False
            Case Is = "january"
                CboValue2.Visible = False
            Case Is = "february"
                CboValue2.Visible = False
            Case Is = "march"
                CboValue2.Visible = False
            Case Is = "april"
                CboValue2.Visible = False
            Case Is = "may"
                CboValue2.Visible = False
            Case Is = "june"
                CboValue2.Visible = False
            Case Is = "quarter 1"
                CboValue2.Visible = False
            Case Is = "quarter 2"
                CboValue2.Visible = False
            Case Is = "quarter 3"
                CboValue2.Visible = False
            Case Is = "quarter 4"
                CboValue2.Visible = False
            Case Is = "last year"
                CboValue2.Visible = False
            Case Is = "this year"
                CboValue2.Visible = False
            Case Is = "next year"
                CboValue2.Visible = False
            Case Is = "last quarter"
                CboValue2.Visible = False
            Case Is = "this quarter"
                CboValue2.Visible = False
            Case Is = "next quarter"
                CboValue2.Visible = False
            Case Is = "last month"
                CboValue2.Visible = False
            Case Is = "this month"
                CboValue2.Visible = False
            Case Is = "next month"
                CboValue2.Visible = False

            ' Week-based relative periods hide CboValue2 just like the month- and year-based ones
            ' above.
            Case Is = "last week"
                CboValue2.Visible = False
            Case Is = "this week"
                CboValue2.Visible = False
            Case Is = "next week"
                CboValue2.Visible = False

            Case Is = "yesterday"
                CboValue2.Visible = False
            Case Is = "today"
                CboValue2.Visible = False
            Case Is = "tomorrow"
                CboValue2.Visible = False

            ' Any unlisted text, including "between" and an empty selection, makes CboValue2
            ' visible.
            Case Else
                CboValue2.Visible = True

        End Select

        ' Label9 and Cbo_BW_Value2 are always shown or hidden together, so the label never appears
        ' without its box.
        If S_text = "between" Then
            Label9.Visible = True
            Cbo_BW_Value2.Visible = True
        Else
            ' Clears the second value box for every filter other than "between", including after a
            ' switch away from it.
            Label9.Visible = False
            Cbo_BW_Value2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Row 3 handler, the same as rows 1 and 2 but bound to CboFilter3 and driving CboValue3,
    ''' Label10 and Cbo_BW_Value3. Its results depend only on CboFilter3's text, never on the other
    ''' rows.
    ''' </summary>
    Private Sub Cbofilter3_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CboFilter3.SelectedIndexChanged
        Dim S_CboName As String = sender.name
        Dim S_text As String = sender.text

        ' Same period list as the other two rows, matched case-insensitively. For example, "This
        ' Month" hides CboValue3.
        Select Case S_text

            Case Is = "on sunday"
                CboValue3.Visible = False
            Case Is = "on monday"
                CboValue3.Visible = False
            Case Is = "on tuesday"
                CboValue3.Visible = False
            Case Is = "on wednesday"
                CboValue3.Visible = False
            Case Is = "on thursday"
                CboValue3.Visible = False
            Case Is = "on friday"
                CboValue3.Visible = False
            Case Is = "on saturday"
                CboValue3.Visible = False
            Case Is = "on day 1"
                CboValue3.Visible = False
            Case Is = "on day 2"
                CboValue3.Visible = False
            Case Is = "on day 3"
                CboValue3.Visible = False
            Case Is = "on day 4"
                CboValue3.Visible = False
            Case Is = "on day 5"
                CboValue3.Visible = False
            Case Is = "on day 6"
                CboValue3.Visible = False
            Case Is = "on day 7"
                CboValue3.Visible = False
            Case Is = "on day 8"
                CboValue3.Visible = False
            Case Is = "on day 9"
                CboValue3.Visible = False
            Case Is = "on day 10"
                CboValue3.Visible = False
            Case Is = "on day 11"
                CboValue3.Visible = False
            Case Is = "on day 12"
                CboValue3.Visible = False
            Case Is = "on day 13"
                CboValue3.Visible = False
            Case Is = "on day 14"
                CboValue3.Visible = False
            Case Is = "on day 15"
                CboValue3.Visible = False
            Case Is = "on day 16"
                CboValue3.Visible = False
            Case Is = "on day 17"
                CboValue3.Visible = False
            Case Is = "on day 18"
                CboValue3.Visible = False
            Case Is = "on day 19"
                CboValue3.Visible = False
            Case Is = "on day 20"
                CboValue3.Visible = False
            Case Is = "on day 21"
                CboValue3.Visible = False
            Case Is = "on day 22"
                CboValue3.Visible = False
            Case Is = "on day 23"
                CboValue3.Visible = False
            Case Is = "on day 24"
                CboValue3.Visible = False
            Case Is = "on day 25"
                CboValue3.Visible = False
            Case Is = "on day 26"
                CboValue3.Visible = False
            Case Is = "on day 27"
                CboValue3.Visible = False
            Case Is = "on day 28"
                CboValue3.Visible = False
            Case Is = "on day 29"
                CboValue3.Visible = False
            Case Is = "on day 30"
                CboValue3.Visible = False
            ' "on day 31" is the highest day listed. Any day text outside 1 to 31 reaches Case
            ' Else and shows CboValue3.
            Case Is = "on day 31"
                CboValue3.Visible = False
            Case Is = "july"
                CboValue3.Visible = False
            Case Is = "august"
                CboValue3.Visible = False
            Case Is = "september"
                CboValue3.Visible = False
            Case Is = "october"
                CboValue3.Visible = False
            Case Is = "november"
                CboValue3.Visible = False
            Case Is = "december"
                CboValue3.Visible = False
            Case Is = "january"
                CboValue3.Visible = False
            Case Is = "february"
                CboValue3.Visible = False
            Case Is = "march"
                CboValue3.Visible = False
            Case Is = "april"
                CboValue3.Visible = False
            Case Is = "may"
                CboValue3.Visible = False
            Case Is = "june"
                CboValue3.Visible = False
            Case Is = "quarter 1"
                CboValue3.Visible = False
            Case Is = "quarter 2"
                CboValue3.Visible = False
            Case Is = "quarter 3"
                CboValue3.Visible = False
            Case Is = "quarter 4"
                CboValue3.Visible = False
            ' Year, quarter and month relative periods for row 3 follow here, in the same order as
            ' in the other rows.
            Case Is = "last year"
                CboValue3.Visible = False
            Case Is = "this year"
                CboValue3.Visible = False
            Case Is = "next year"
                CboValue3.Visible = False
            Case Is = "last quarter"
                CboValue3.Visible = False
            Case Is = "this quarter"
                CboValue3.Visible = False
            Case Is = "next quarter"
                CboValue3.Visible = False
            Case Is = "last month"
                CboValue3.Visible = False
            Case Is = "this month"
                CboValue3.Visible = False
            Case Is = "next month"
                CboValue3.Visible = False


            Case Is = "last week"
                CboValue3.Visible = False
            Case Is = "this week"
                CboValue3.Visible = False
            Case Is = "next week"
                CboValue3.Visible = False

            Case Is = "yesterday"
                CboValue3.Visible = False
            Case Is = "today"
                CboValue3.Visible = False
            Case Is = "tomorrow"
                CboValue3.Visible = False

            ' The fallback for row 3: an unlisted, empty or "between" text shows CboValue3.
            Case Else
                CboValue3.Visible = True

        End Select

        ' As in the other rows, "between" makes both CboValue3 and Cbo_BW_Value3 visible, because
        ' this test runs after the Select has already shown the first box.
        If S_text = "between" Then
            Label10.Visible = True
            Cbo_BW_Value3.Visible = True
        Else
            ' Hides Label10 and the second box for any other text, so a row that was "between"
            ' returns to a single value box.
            Label10.Visible = False
            Cbo_BW_Value3.Visible = False
        End If

    End Sub

End Class

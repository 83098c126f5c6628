' Shows or hides the value box paired with each of two filter-condition combo boxes, based on the
' condition the user picks. Each handler reads the newly selected text and compares it against a
' fixed set of date keywords: weekdays, days of the month, month names, quarters and relative
' periods such as last year or tomorrow. A match hides the paired value box, and any other text
' shows it. The two handlers are independent: CboFilter10 drives only CboValue10, and CboFilter11
' drives only CboValue11. Option Compare Text makes every Select Case comparison ignore letter
' case, so an item displayed as "On Monday" still takes the "on monday" branch.
Option Compare Text

Imports System.Windows.Forms.DataVisualization.Charting
Imports PRISAREX_GRD

Imports System.Windows.Forms


Partial Public Class FrmAnaliticalFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs each time the selected item of CboFilter10 changes. It sets CboValue10.Visible from the
    ''' new text alone, so the result never depends on the previous selection or on what CboValue10
    ''' currently holds.
    ''' </summary>
    Private Sub Cbofilter10_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter10.SelectedIndexChanged
        Dim l_CboName As String = sender.name
        ' sender is declared as Object, so .text is resolved by late binding at run time rather
        ' than checked at compile time. The value compared below is the item's text, not its
        ' index.
        Dim l_CboValue As String = sender.text

        ' Every keyword branch does the same thing, and each Case tests whole-string equality, not
        ' a prefix. For example, "on day 1" matches only that exact text and never "on day 10" or
        ' "on day 12", so reordering the cases would not change the outcome.
        Select Case l_CboValue
            ' The seven weekday keywords: picking any one of them, in any letter case, hides the
            ' value box.
            Case "on sunday"
                CboValue10.Visible = False
            Case "on monday"
                CboValue10.Visible = False
            Case "on tuesday"
                CboValue10.Visible = False
            Case "on wednesday"
                CboValue10.Visible = False
            Case "on thursday"
                CboValue10.Visible = False
            Case "on friday"
                CboValue10.Visible = False
            Case "on saturday"
                CboValue10.Visible = False
            ' Day-of-month keywords run from 1 to 31 with no gaps. A number outside that range,
            ' such as "on day 32", is not listed and would fall through to Case Else.
            Case "on day 1"
                CboValue10.Visible = False
            Case "on day 2"
                CboValue10.Visible = False
            Case "on day 3"
                CboValue10.Visible = False
            Case "on day 4"
                CboValue10.Visible = False
            Case "on day 5"
                CboValue10.Visible = False
            Case "on day 6"
                CboValue10.Visible = False
            Case "on day 7"
                CboValue10.Visible = False
            Case "on day 8"
                CboValue10.Visible = False
            Case "on day 9"
                CboValue10.Visible = False
            Case "on day 10"
                CboValue10.Visible = False
            Case "on day 11"
                CboValue10.Visible = False
            Case "on day 12"
                CboValue10.Visible = False
            Case "on day 13"
                CboValue10.Visible = False
            Case "on day 14"
                CboValue10.Visible = False
            Case "on day 15"
                CboValue10.Visible = False
            Case "on day 16"
                CboValue10.Visible = False
            Case "on day 17"
                CboValue10.Visible = False
            Case "on day 18"
                CboValue10.Visible = False
            Case "on day 19"
                CboValue10.Visible = False
            Case "on day 20"
                CboValue10.Visible = False
            Case "on day 21"
                CboValue10.Visible = False
            Case "on day 22"
                CboValue10.Visible = False
            Case "on day 23"
                CboValue10.Visible = False
            Case "on day 24"
                CboValue10.Visible = False
            Case "on day 25"
                CboValue10.Visible = False
            Case "on day 26"
                CboValue10.Visible = False
            Case "on day 27"
                CboValue10.Visible = False
            Case "on day 28"
                CboValue10.Visible = False
            Case "on day 29"
                CboValue10.Visible = False
            Case "on day 30"
                CboValue10.Visible = False
            Case "on day 31"
                CboValue10.Visible = False
            ' Month names start at july and wrap round to june. The order has no effect on
            ' matching because each case tests a distinct string.
            Case "july"
                CboValue10.Visible = False
            Case "august"
                CboValue10.Visible = False
            Case "september"
                CboValue10.Visible = False
            Case "october"
                CboValue10.Visible = False
            Case "november"
                CboValue10.Visible = False
            Case "december"
                CboValue10.Visible = False
            Case "january"
                CboValue10.Visible = False
            Case "february"
                CboValue10.Visible = False
            Case "march"
                CboValue10.Visible = False
            Case "april"
                CboValue10.Visible = False
            Case "may"
                CboValue10.Visible = False
            Case "june"
                CboValue10.Visible = False
            ' Quarter keywords 1 to 4. Unlike the relative "last quarter" family below, these are
            ' fixed numbers.
            Case "quarter 1"
                CboValue10.Visible = False
            Case "quarter 2"
                CboValue10.Visible = False
            Case "quarter 3"
                CboValue10.Visible = False
            Case "quarter 4"
                CboValue10.Visible = False
            ' Relative-period keywords come in last/this/next triples for year, quarter, month and
            ' week. All twelve hide the value box.
            Case "last year"
                CboValue10.Visible = False
            Case "this year"
                CboValue10.Visible = False
            Case "next year"
                CboValue10.Visible = False
            Case "last quarter"
                CboValue10.Visible = False
            Case "this quarter"
                CboValue10.Visible = False
            Case "next quarter"
                CboValue10.Visible = False
            Case "last month"
                CboValue10.Visible = False
            Case "this month"
                CboValue10.Visible = False
            Case "next month"
                CboValue10.Visible = False
            Case "last week"
                CboValue10.Visible = False
            Case "this week"
                CboValue10.Visible = False
            Case "next week"
                CboValue10.Visible = False
            ' Day-level relative keywords. They hide the box exactly as the period triples above
            ' do.
            Case "yesterday"
                CboValue10.Visible = False

            Case "today"
                CboValue10.Visible = False

            Case "tomorrow"
                CboValue10.Visible = False

            ' Any text not listed above reaches this branch, including an empty selection or text
            ' that differs by more than letter case. It makes CboValue10 visible again, which is
            ' also how the box returns after a date keyword is replaced by a different condition.
            Case Else
                CboValue10.Visible = True

        End Select

    End Sub

    ''' <summary>
    ''' The same visibility rule as the CboFilter10 handler, applied to the eleventh filter row:
    ''' only CboValue11 is touched. Keyword changes made in one handler must be copied to the other,
    ''' or the two rows will behave differently for the same selection.
    ''' </summary>
    Private Sub Cbofilter11_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboFilter11.SelectedIndexChanged
        Dim l_CboName As String = sender.name
        ' Late-bound read of the selected item's text, as in the tenth-row handler. Its
        ' comparisons are case-insensitive because of Option Compare Text at the top of the file.
        Dim l_CboValue As String = sender.text

        ' The keyword list matches the tenth-row handler entry for entry. Each match sets
        ' CboValue11.Visible to False, and any other text goes to Case Else.
        Select Case l_CboValue
            Case "on sunday"
                CboValue11.Visible = False
            Case "on monday"
                CboValue11.Visible = False
            Case "on tuesday"
                CboValue11.Visible = False
            Case "on wednesday"
                CboValue11.Visible = False
            Case "on thursday"
                CboValue11.Visible = False
            Case "on friday"
                CboValue11.Visible = False
            Case "on saturday"
                CboValue11.Visible = False
            ' Whole-string equality again: "on day 1" here does not match "on day 11" or "on day
            ' 19".
            Case "on day 1"
                CboValue11.Visible = False
            Case "on day 2"
                CboValue11.Visible = False
            Case "on day 3"
                CboValue11.Visible = False
            Case "on day 4"
                CboValue11.Visible = False
            Case "on day 5"
                CboValue11.Visible = False
            Case "on day 6"
                CboValue11.Visible = False
            Case "on day 7"
                CboValue11.Visible = False
            Case "on day 8"
                CboValue11.Visible = False
            Case "on day 9"
                CboValue11.Visible = False
            Case "on day 10"
                CboValue11.Visible = False
            Case "on day 11"
                CboValue11.Visible = False
            Case "on day 12"
                CboValue11.Visible = False
            Case "on day 13"
                CboValue11.Visible = False
            Case "on day 14"
                CboValue11.Visible = False
            Case "on day 15"
                CboValue11.Visible = False
            Case "on day 16"
                CboValue11.Visible = False
            Case "on day 17"
                CboValue11.Visible = False
            Case "on day 18"
                CboValue11.Visible = False
            Case "on day 19"
                CboValue11.Visible = False
            Case "on day 20"
                CboValue11.Visible = False
            Case "on day 21"
                CboValue11.Visible = False
            Case "on day 22"
                CboValue11.Visible = False
            Case "on day 23"
                CboValue11.Visible = False
            Case "on day 24"
                CboValue11.Visible = False
            Case "on day 25"
                CboValue11.Visible = False
            Case "on day 26"
                CboValue11.Visible = False
            Case "on day 27"
                CboValue11.Visible = False
            Case "on day 28"
                CboValue11.Visible = False
            Case "on day 29"
                CboValue11.Visible = False
            Case "on day 30"
                CboValue11.Visible = False
            Case "on day 31"
                CboValue11.Visible = False
            ' The months follow the same july-to-june listing as the tenth-row handler. Order is
            ' irrelevant to the result.
            Case "july"
                CboValue11.Visible = False
            Case "august"
                CboValue11.Visible = False
            Case "september"
                CboValue11.Visible = False
            Case "october"
                CboValue11.Visible = False
            Case "november"
                CboValue11.Visible = False
            Case "december"
                CboValue11.Visible = False
            Case "january"
                CboValue11.Visible = False
            Case "february"
                CboValue11.Visible = False
            Case "march"
                CboValue11.Visible = False
            Case "april"
                CboValue11.Visible = False
            Case "may"
                CboValue11.Visible = False
            Case "june"
                CboValue11.Visible = False
            Case "quarter 1"
                CboValue11.Visible = False
            Case "quarter 2"
                CboValue11.Visible = False
            Case "quarter 3"
                CboValue11.Visible = False
            Case "quarter 4"
                CboValue11.Visible = False
            ' The year, quarter, month and week relative triples hide CboValue11, mirroring the
            ' tenth row.
            Case "last year"
                CboValue11.Visible = False
            Case "this year"
                CboValue11.Visible = False
            Case "next year"
                CboValue11.Visible = False
            Case "last quarter"
                CboValue11.Visible = False
            Case "this quarter"
                CboValue11.Visible = False
            Case "next quarter"
                CboValue11.Visible = False
            Case "last month"
                CboValue11.Visible = False
            Case "this month"
                CboValue11.Visible = False
            Case "next month"
                CboValue11.Visible = False
            Case "last week"
                CboValue11.Visible = False
            Case "this week"
                CboValue11.Visible = False
            Case "next week"
                CboValue11.Visible = False
            Case "yesterday"
                CboValue11.Visible = False

            ' "today" sits between "yesterday" and "tomorrow". All three lead to the same hidden
            ' state.
            Case "today"
                CboValue11.Visible = False

            Case "tomorrow"
                CboValue11.Visible = False

            ' Unlisted or empty text shows CboValue11. Picking a date keyword hides it again, so
            ' the box toggles each time the selection moves between the two groups.
            Case Else
                CboValue11.Visible = True

        End Select


    End Sub

End Class

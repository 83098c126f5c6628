' Turns up to eight rows of filter controls on the remarks form into condition strings, checking
' each row's value against the data type marked in its field name. Each row is a field combo, a
' filter combo, a value combo and a remark box, and a row counts only when its filter combo has
' text. For each counted row the condition text, the bracketed field name and the remark go into
' form-level lists; Condition_Single skips names it already holds, while Condition_Single1 keeps
' one entry per condition. A value that fails its type check shows a message, blanks and focuses
' that value box and stops at once, leaving earlier rows' entries in the lists. Option Compare
' Text makes the = and <> string tests here ignore case, but it does not change the
' String.Contains calls or the list Contains calls.
Option Compare Text

Partial Public Class Frm_Add_Remarks
    Inherits Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. All input comes from the CboField, CboFilter,
    ''' CboValue and Txt_Remark controls numbered 1 to 8, and all output goes into the four lists
    ''' cleared below. The lists are rebuilt from scratch on each call, so a second call replaces
    ''' the previous result instead of extending it. A rejected row is signalled only by the message
    ''' box and the moved focus, so code reading the lists afterwards sees whatever rows were
    ''' accepted before the stop.
    ''' </summary>
    Private Sub Getcondition()

        ' All four lists are emptied first. Without this, entries from an earlier call would stay
        ' ahead of the new ones, and the repeat check on Condition_Single would skip fields that
        ' only appeared in the old run.
        conditiontext.Clear()
        Condition_Single.Clear()
        Condition_Single1.Clear()
        ' Remarkstext is cleared along with the other lists so it holds only the remarks of rows
        ' read in this call.
        Remarkstext.Clear()

        ' Rows are visited in the fixed order 1 to 8, so every list follows row order. A row with
        ' an empty filter is passed over and later rows are still read, so the used rows need not
        ' be next to each other. For example, filling only rows 1 and 4 gives two conditions, with
        ' row 1's first.
        For i As Integer = 1 To 8
            ' Each value of i selects the block for that row's controls. All eight blocks follow
            ' the same pattern, and the repeat check on Condition_Single is present from row 2
            ' onward.
            Select Case i

                ' Row 1 is the only block that adds to Condition_Single without looking for a
                ' repeat. This works because the list was emptied just above and no row comes
                ' before row 1.
                Case 1
                    ' Comparing to Nothing treats Nothing as an empty string, so this is true for
                    ' any non-empty filter text and false for a blank combo. A row that has a
                    ' field and a value but no filter is ignored, and its remark is ignored too.
                    If CboFilter1.Text <> Nothing Then
                        ' The data type comes from a marker inside the field combo text, tested in
                        ' the order (N), (C), (D), (S), and the first marker found wins.
                        ' String.Contains is case-sensitive even under Option Compare Text, so a
                        ' lower-case marker matches none of them. A field with no marker adds no
                        ' condition, but its remark is still recorded at the end of the block.
                        If CboField1.Text.Contains(" (N)") Then
                            ' IsNumeric picks the path. Text such as 12.5 or -3 takes this branch.
                            ' An empty box fails IsNumeric and falls to the empty-value branch.
                            ' Text such as abc reaches the error branch.
                            If IsNumeric(CboValue1.Text) Then
                                ' The condition joins three parts with single spaces: the
                                ' bracketed field name, the operator text from NumericFilterVal
                                ' and the value. For field text Amount (N) and value 500, the
                                ' entry is an open bracket, the ReplaceChars result, a closing
                                ' bracket and space, NumericFilterVal's result, a space and 500.
                                ' The typed text is used as is, not a converted number.
                                conditiontext.Add("[" & ReplaceChars(CboField1.Text) & "] " & NumericFilterVal(CboFilter1.Text) & " " & CboValue1.Text)
                                ' Here Condition_Single and Condition_Single1 get the same
                                ' bracketed name. They start to differ from row 2 on, when a field
                                ' already used is added to Condition_Single1 again but not to
                                ' Condition_Single.
                                Condition_Single.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                ' In every branch below, Condition_Single1 gets one entry for each
                                ' entry added to conditiontext. The two lists therefore keep equal
                                ' length, and the entry at a given index in Condition_Single1
                                ' names the field of the condition at that index.
                                Condition_Single1.Add("[" & ReplaceChars(CboField1.Text) & "]")
                            ElseIf CboValue1.Text Is Nothing Or CboValue1.Text Is Nothing Or Len(CboValue1.Text) = 0 Then
                                ' An empty value on a numeric field is not an error. The row goes
                                ' to StringFilterVal with the field, the empty value and the
                                ' filter, in that argument order. Its condition is therefore built
                                ' the same way as for string fields.
                                conditiontext.Add(StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text))
                                Condition_Single.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                Condition_Single1.Add("[" & ReplaceChars(CboField1.Text) & "]")
                            Else
                                ' Any other non-numeric text ends the whole call here. The message
                                ' text and caption are fixed and do not name the row, so the focus
                                ' move below is what points the user to the box that failed.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' Setting Text to Nothing blanks the value combo so the rejected
                                ' text is not kept, and Focus then places the cursor in it for
                                ' re-entry.
                                CboValue1.Text = Nothing
                                CboValue1.Focus()
                                ' Leaving here skips all later rows. Because this is row 1, all
                                ' four lists are still empty after the stop.
                                Exit Sub
                            End If

                        ElseIf CboField1.Text.Contains(" (C)") Then
                            ' Fields marked (C) get the same IsNumeric test but have no
                            ' empty-value branch. A blank value is therefore rejected with the
                            ' numeric message instead of being passed to StringFilterVal.
                            If IsNumeric(CboValue1.Text) Then
                                ' Unlike (N), the field name goes into the condition without
                                ' square brackets, though the copies in Condition_Single and
                                ' Condition_Single1 keep them. For field Qty (C) and value 4, the
                                ' entry is the ReplaceChars result, a space, NumericFilterVal's
                                ' result, a space and 4.
                                conditiontext.Add(ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) & " " & CboValue1.Text)
                                Condition_Single.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                Condition_Single1.Add("[" & ReplaceChars(CboField1.Text) & "]")
                            Else
                                ' A (C) row with a blank or non-numeric value stops the call here,
                                ' with the same message as a bad (N) value.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue1.Text = Nothing
                                CboValue1.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField1.Text.Contains(" (D)") Then
                            ' String.Contains makes this test broader than the list suggests: any
                            ' filter text containing equals, less than or greater than passes,
                            ' because each longer phrase contains one of those three. The check is
                            ' case-sensitive, so a filter written as Equals with a capital letter
                            ' fails it. Filters without any of these phrases go to the Else
                            ' branch, which uses today's date.
                            If (CboFilter1.Text.Contains("equals") = True Or CboFilter1.Text.Contains("does not equals") = True Or CboFilter1.Text.Contains("less than") = True Or CboFilter1.Text.Contains("less than or equals") = True Or CboFilter1.Text.Contains("greater than") = True Or CboFilter1.Text.Contains("greater than or equals") = True) Then
                                ' IsDate and CDate both read the text by the current culture's
                                ' date rules, so the same typed text can be accepted on one
                                ' machine and rejected on another. CDate runs only after IsDate
                                ' has accepted the text, so it is not reached with unparseable
                                ' input.
                                If IsDate(CboValue1.Text) Then
                                    ' DateFilterFieldName receives the field, the full filter text
                                    ' and the parsed Date, not the typed string. How the date is
                                    ' formatted in the result therefore depends on that method,
                                    ' not on how the user wrote it.
                                    conditiontext.Add(( _
                                        DateFilterFieldName(ReplaceChars(CboField1.Text), _
                                            CboFilter1.Text, CDate(CboValue1.Text))))
                                    Condition_Single.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                    Condition_Single1.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                ElseIf CboValue1.Text Is Nothing Or CboValue1.Text Is Nothing Or Len(CboValue1.Text) = 0 Then
                                    ' A blank date under a comparison filter goes through
                                    ' StringFilterVal, the same builder used for (S) fields and
                                    ' for blank (N) values.
                                    conditiontext.Add(StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text))
                                    Condition_Single.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                    Condition_Single1.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                Else
                                    ' Text that IsDate rejects, such as a word or an impossible
                                    ' day, stops the call with the date message.
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue1.Text = Nothing
                                    CboValue1.Focus()
                                    Exit Sub
                                End If
                            Else
                                ' For filters with no comparison phrase, the state of the value
                                ' box decides the outcome. If the box is hidden, the filter is
                                ' built without a typed value and the current date is passed in
                                ' its place.
                                If CboValue1.Visible = False Then
                                    ' Today is the system date at the moment of the call, with a
                                    ' midnight time. Calls made on different days therefore give
                                    ' DateFilterFieldName different dates for the same filter.
                                    conditiontext.Add(
                                        DateFilterFieldName(ReplaceChars(CboField1.Text),
                                            CboFilter1.Text, Today))
                                    Condition_Single.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                    Condition_Single1.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                Else
                                    ' The date message appears here whenever the value box is
                                    ' visible, even if it holds a valid date, because this branch
                                    ' checks visibility, not content.
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue1.Text = Nothing
                                    CboValue1.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField1.Text.Contains(" (S)") Then
                            ' String fields are not validated. The value, empty or not, goes
                            ' straight to StringFilterVal with the field and the filter, so this
                            ' branch never stops the call.
                            conditiontext.Add(StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text))
                            Condition_Single.Add("[" & ReplaceChars(CboField1.Text) & "]")
                            Condition_Single1.Add("[" & ReplaceChars(CboField1.Text) & "]")
                        End If
                        ' The remark is recorded once for each row whose filter has text, after
                        ' whichever branch ran. That includes a field with no type marker that
                        ' added no condition. In that case Remarkstext gains an entry that
                        ' conditiontext does not, so the two lists can differ in length.
                        Remarkstext.Add(Txt_Remark1.Text)
                    End If

                ' From row 2 on, each accepted row first looks for its bracketed field name in
                ' Condition_Single. That list thus holds each field once, in the order the fields
                ' were first used.
                Case 2
                    ' As with row 1, a blank filter skips the row. If row 1 is left blank and row
                    ' 2 is filled, row 2's entries come first in every list.
                    If CboFilter2.Text <> Nothing Then
                        If CboField2.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue2.Text) Then
                                conditiontext.Add("[" & ReplaceChars(CboField2.Text) & "] " & NumericFilterVal(CboFilter2.Text) & " " & CboValue2.Text)
                                Try
                                    ' The lookup matches stored names by the list's own Contains,
                                    ' which Option Compare Text does not make case-insensitive.
                                    ' Names that differ only in letter case are both kept, unless
                                    ' ReplaceChars makes them equal.
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField2.Text) & "]") Then
                                    Else
                                        ' For example, if rows 1 and 2 both use Amount (N), the
                                        ' result is two conditions, one Condition_Single entry and
                                        ' two Condition_Single1 entries.
                                        Condition_Single.Add("[" & ReplaceChars(CboField2.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                ' Condition_Single1 takes the name even when Condition_Single
                                ' already has it, which keeps it one-to-one with conditiontext.
                                Condition_Single1.Add("[" & ReplaceChars(CboField2.Text) & "]")
                            ElseIf CboValue2.Text Is Nothing Or CboValue2.Text Is Nothing Or Len(CboValue2.Text) = 0 Then
                                ' A blank value on a numeric row 2 field reaches StringFilterVal
                                ' just as in row 1, and it still goes through the repeat check
                                ' below.
                                conditiontext.Add(StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text))
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField2.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField2.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField2.Text) & "]")
                            Else
                                ' If row 2 fails here, row 1's condition, field names and remark
                                ' stay in the lists. Nothing removes them, so the lists show a
                                ' partial result after the message.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue2.Text = Nothing
                                CboValue2.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField2.Text.Contains(" (C)") Then
                            ' For a (C) field, the typed text is appended as is, not the converted
                            ' number. A value typed as 5.0 therefore stays 5.0 in the condition.
                            If IsNumeric(CboValue2.Text) Then
                                conditiontext.Add(ReplaceChars(CboField2.Text) & " " & NumericFilterVal(CboFilter2.Text) & " " & CboValue2.Text)
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField2.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField2.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField2.Text) & "]")
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue2.Text = Nothing
                                CboValue2.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField2.Text.Contains(" (D)") Then
                            ' This is the same phrase test as in row 1. A filter such as does not
                            ' equals passes on its equals part alone.
                            If (CboFilter2.Text.Contains("equals") = True Or CboFilter2.Text.Contains("does not equals") = True Or CboFilter2.Text.Contains("less than") = True Or CboFilter2.Text.Contains("less than or equals") = True Or CboFilter2.Text.Contains("greater than") = True Or CboFilter2.Text.Contains("greater than or equals") = True) Then
                                ' The row 2 date goes through the same culture-dependent IsDate
                                ' and CDate pair, so the value check and the parsed Date always
                                ' agree.
                                If IsDate(CboValue2.Text) Then
                                    conditiontext.Add(( _
                                        DateFilterFieldName(ReplaceChars(CboField2.Text), _
                                            CboFilter2.Text, CDate(CboValue2.Text))))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField2.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField2.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField2.Text) & "]")
                                ElseIf CboValue2.Text Is Nothing Or CboValue2.Text Is Nothing Or Len(CboValue2.Text) = 0 Then
                                    conditiontext.Add(StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField2.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField2.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField2.Text) & "]")
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue2.Text = Nothing
                                    CboValue2.Focus()
                                    Exit Sub
                                End If
                            Else
                                ' A row 2 date filter with no comparison phrase follows the same
                                ' visibility rule: a hidden box gives today's date, and a visible
                                ' box gives the date message.
                                If CboValue2.Visible = False Then
                                    conditiontext.Add(
                                        DateFilterFieldName(ReplaceChars(CboField2.Text),
                                            CboFilter2.Text, Today))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField2.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField2.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField2.Text) & "]")
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue2.Text = Nothing
                                    CboValue2.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField2.Text.Contains(" (S)") Then
                            ' An (S) row never rejects its input, so a row 2 string condition is
                            ' always added once its filter has text.
                            conditiontext.Add(StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text))
                            Try
                                If Condition_Single.Contains("[" & ReplaceChars(CboField2.Text) & "]") Then
                                Else
                                    Condition_Single.Add("[" & ReplaceChars(CboField2.Text) & "]")
                                End If
                            Catch ex As Exception
                            End Try
                            Condition_Single1.Add("[" & ReplaceChars(CboField2.Text) & "]")
                        End If
                        ' Row 2's remark is added even if an earlier row's field had no marker.
                        ' Positions in Remarkstext therefore count rows that have filter text, not
                        ' conditions.
                        Remarkstext.Add(Txt_Remark2.Text)
                    End If

                ' Worked example for rows 1 to 3 on fields A (N), B (S) and A (N), with the names
                ' shown before ReplaceChars. conditiontext gets three entries, Condition_Single1
                ' gets [A], [B], [A], Condition_Single gets [A], [B], and Remarkstext gets three
                ' remarks.
                Case 3
                    If CboFilter3.Text <> Nothing Then
                        If CboField3.Text.Contains(" (N)") Then
                            ' Whether a decimal separator is accepted follows the current
                            ' culture's rules in IsNumeric. The text is written into the condition
                            ' unchanged.
                            If IsNumeric(CboValue3.Text) Then
                                conditiontext.Add("[" & ReplaceChars(CboField3.Text) & "] " & NumericFilterVal(CboFilter3.Text) & " " & CboValue3.Text)
                                Try
                                    ' ReplaceChars is applied to the same text again for the
                                    ' lookup, so the searched name and the stored names match as
                                    ' long as ReplaceChars returns the same output for the same
                                    ' input.
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField3.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField3.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField3.Text) & "]")
                            ElseIf CboValue3.Text Is Nothing Or CboValue3.Text Is Nothing Or Len(CboValue3.Text) = 0 Then
                                conditiontext.Add(StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text))
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField3.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField3.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField3.Text) & "]")
                            Else
                                ' A row 3 error shows the same message as rows 1 and 2. Only the
                                ' focused box shows which row failed.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue3.Text = Nothing
                                CboValue3.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField3.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue3.Text) Then
                                ' As in the other (C) branches, the name is unbracketed in
                                ' conditiontext but bracketed in both field lists.
                                conditiontext.Add(ReplaceChars(CboField3.Text) & " " & NumericFilterVal(CboFilter3.Text) & " " & CboValue3.Text)
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField3.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField3.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField3.Text) & "]")
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue3.Text = Nothing
                                CboValue3.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField3.Text.Contains(" (D)") Then
                            ' Same broad phrase test as in the earlier rows. A filter containing
                            ' only less than still counts as a comparison.
                            If (CboFilter3.Text.Contains("equals") = True Or CboFilter3.Text.Contains("does not equals") = True Or CboFilter3.Text.Contains("less than") = True Or CboFilter3.Text.Contains("less than or equals") = True Or CboFilter3.Text.Contains("greater than") = True Or CboFilter3.Text.Contains("greater than or equals") = True) Then
                                If IsDate(CboValue3.Text) Then
                                    conditiontext.Add(( _
                                        DateFilterFieldName(ReplaceChars(CboField3.Text), _
                                            CboFilter3.Text, CDate(CboValue3.Text))))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField3.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField3.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField3.Text) & "]")
                                ElseIf CboValue3.Text Is Nothing Or CboValue3.Text Is Nothing Or Len(CboValue3.Text) = 0 Then
                                    conditiontext.Add(StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField3.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField3.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField3.Text) & "]")
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue3.Text = Nothing
                                    CboValue3.Focus()
                                    Exit Sub
                                End If
                            Else
                                ' With no comparison phrase and a hidden value box, row 3 also
                                ' falls back to the current date.
                                If CboValue3.Visible = False Then
                                    conditiontext.Add(
                                        DateFilterFieldName(ReplaceChars(CboField3.Text),
                                            CboFilter3.Text, Today))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField3.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField3.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField3.Text) & "]")
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue3.Text = Nothing
                                    CboValue3.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField3.Text.Contains(" (S)") Then
                            ' The (S) branch gives StringFilterVal the value even when it is
                            ' blank, so an empty string reaches that method unchanged.
                            conditiontext.Add(StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text))
                            Try
                                If Condition_Single.Contains("[" & ReplaceChars(CboField3.Text) & "]") Then
                                Else
                                    Condition_Single.Add("[" & ReplaceChars(CboField3.Text) & "]")
                                End If
                            Catch ex As Exception
                            End Try
                            Condition_Single1.Add("[" & ReplaceChars(CboField3.Text) & "]")
                        End If
                        ' Remarkstext gets row 3's remark text as typed, including empty text,
                        ' since no check is made on it.
                        Remarkstext.Add(Txt_Remark3.Text)
                    End If

                ' Row 4 follows the same pattern as rows 2 and 3.
                Case 4
                    If CboFilter4.Text <> Nothing Then
                        If CboField4.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue4.Text) Then
                                ' Here the closing bracket and the space are joined as two
                                ' separate pieces. The result is the same text as the closing
                                ' bracket plus space used in the other rows.
                                conditiontext.Add("[" & ReplaceChars(CboField4.Text) & "]" & " " & NumericFilterVal(CboFilter4.Text) & " " & CboValue4.Text)
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField4.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField4.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField4.Text) & "]")
                            ElseIf CboValue4.Text Is Nothing Or CboValue4.Text Is Nothing Or Len(CboValue4.Text) = 0 Then
                                conditiontext.Add(StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text))
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField4.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField4.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField4.Text) & "]")
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                ' After this reset the user must retype the value, because the
                                ' rejected text is gone from the combo.
                                CboValue4.Text = Nothing
                                CboValue4.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField4.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue4.Text) Then
                                conditiontext.Add(ReplaceChars(CboField4.Text) & " " & NumericFilterVal(CboFilter4.Text) & " " & CboValue4.Text)
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField4.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField4.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField4.Text) & "]")
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue4.Text = Nothing
                                CboValue4.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField4.Text.Contains(" (D)") Then
                            ' The phrase test decides between a typed date and today's date. For
                            ' example, a filter of greater than with a hidden value box still
                            ' takes the typed-date path and gets the date message.
                            If (CboFilter4.Text.Contains("equals") = True Or CboFilter4.Text.Contains("does not equals") = True Or CboFilter4.Text.Contains("less than") = True Or CboFilter4.Text.Contains("less than or equals") = True Or CboFilter4.Text.Contains("greater than") = True Or CboFilter4.Text.Contains("greater than or equals") = True) Then
                                If IsDate(CboValue4.Text) Then
                                    conditiontext.Add(( _
                                        DateFilterFieldName(ReplaceChars(CboField4.Text), _
                                            CboFilter4.Text, CDate(CboValue4.Text))))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField4.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField4.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField4.Text) & "]")
                                ElseIf CboValue4.Text Is Nothing Or CboValue4.Text Is Nothing Or Len(CboValue4.Text) = 0 Then
                                    conditiontext.Add(StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField4.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField4.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField4.Text) & "]")
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue4.Text = Nothing
                                    CboValue4.Focus()
                                    Exit Sub
                                End If
                            Else
                                ' The hidden-box test is what lets a date filter work without
                                ' typed input. When the box is visible, the condition is never
                                ' built from today's date.
                                If CboValue4.Visible = False Then
                                    conditiontext.Add(
                                        DateFilterFieldName(ReplaceChars(CboField4.Text),
                                            CboFilter4.Text, Today))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField4.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField4.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField4.Text) & "]")
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue4.Text = Nothing
                                    CboValue4.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField4.Text.Contains(" (S)") Then
                            ' Row 4 string conditions are built exactly as for the earlier rows.
                            conditiontext.Add(StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text))
                            Try
                                If Condition_Single.Contains("[" & ReplaceChars(CboField4.Text) & "]") Then
                                Else
                                    Condition_Single.Add("[" & ReplaceChars(CboField4.Text) & "]")
                                End If
                            Catch ex As Exception
                            End Try
                            Condition_Single1.Add("[" & ReplaceChars(CboField4.Text) & "]")
                        End If
                        ' Row 4's remark joins the others in row order, after the remarks of any
                        ' earlier rows that had filter text.
                        Remarkstext.Add(Txt_Remark4.Text)
                    End If


                ' Row 5 behaves like rows 2 to 4. Its index in conditiontext is the number of
                ' conditions accepted before it, not 4, whenever an earlier row was blank or had
                ' no marker.
                Case 5
                    ' A row 5 with no filter is skipped without affecting rows 6 to 8.
                    If CboFilter5.Text <> Nothing Then
                        If CboField5.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue5.Text) Then
                                conditiontext.Add("[" & ReplaceChars(CboField5.Text) & "] " & NumericFilterVal(CboFilter5.Text) & " " & CboValue5.Text)
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField5.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField5.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField5.Text) & "]")
                            ElseIf CboValue5.Text Is Nothing Or CboValue5.Text Is Nothing Or Len(CboValue5.Text) = 0 Then
                                conditiontext.Add(StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text))
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField5.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField5.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField5.Text) & "]")
                            Else
                                ' A bad row 5 value stops the call with rows 1 to 4's entries
                                ' already in the lists.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue5.Text = Nothing
                                CboValue5.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField5.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue5.Text) Then
                                conditiontext.Add(ReplaceChars(CboField5.Text) & " " & NumericFilterVal(CboFilter5.Text) & " " & CboValue5.Text)
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField5.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField5.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField5.Text) & "]")
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue5.Text = Nothing
                                CboValue5.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField5.Text.Contains(" (D)") Then
                            ' The date-filter phrase check is repeated for row 5 and depends only
                            ' on the filter combo text.
                            If (CboFilter5.Text.Contains("equals") = True Or CboFilter5.Text.Contains("does not equals") = True Or CboFilter5.Text.Contains("less than") = True Or CboFilter5.Text.Contains("less than or equals") = True Or CboFilter5.Text.Contains("greater than") = True Or CboFilter5.Text.Contains("greater than or equals") = True) Then
                                If IsDate(CboValue5.Text) Then
                                    conditiontext.Add(( _
                                        DateFilterFieldName(ReplaceChars(CboField5.Text), _
                                            CboFilter5.Text, CDate(CboValue5.Text))))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField5.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField5.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField5.Text) & "]")
                                ElseIf CboValue5.Text Is Nothing Or CboValue5.Text Is Nothing Or Len(CboValue5.Text) = 0 Then
                                    conditiontext.Add(StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField5.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField5.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField5.Text) & "]")
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue5.Text = Nothing
                                    CboValue5.Focus()
                                    Exit Sub
                                End If
                            Else
                                ' When the row 5 date filter has a hidden value box, today's date
                                ' is used.
                                If CboValue5.Visible = False Then
                                    conditiontext.Add(
                                        DateFilterFieldName(ReplaceChars(CboField5.Text),
                                            CboFilter5.Text, Today))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField5.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField5.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField5.Text) & "]")
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue5.Text = Nothing
                                    CboValue5.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField5.Text.Contains(" (S)") Then
                            conditiontext.Add(StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text))
                            Try
                                If Condition_Single.Contains("[" & ReplaceChars(CboField5.Text) & "]") Then
                                Else
                                    Condition_Single.Add("[" & ReplaceChars(CboField5.Text) & "]")
                                End If
                            Catch ex As Exception
                            End Try
                            Condition_Single1.Add("[" & ReplaceChars(CboField5.Text) & "]")
                        End If
                        ' Row 5's remark is stored even when the field had no marker and no
                        ' condition was added.
                        Remarkstext.Add(Txt_Remark5.Text)
                    End If


                ' Row 6 joins the bracket and space as separate pieces, as row 4 does. The
                ' resulting condition has the same form.
                Case 6
                    ' An empty row 6 filter excludes the row entirely.
                    If CboFilter6.Text <> Nothing Then
                        If CboField6.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue6.Text) Then
                                conditiontext.Add("[" & ReplaceChars(CboField6.Text) & "]" & " " & NumericFilterVal(CboFilter6.Text) & " " & CboValue6.Text)
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField6.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField6.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField6.Text) & "]")
                            ElseIf CboValue6.Text Is Nothing Or CboValue6.Text Is Nothing Or Len(CboValue6.Text) = 0 Then
                                conditiontext.Add(StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text))
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField6.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField6.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField6.Text) & "]")
                            Else
                                ' A row 6 value that is neither numeric nor empty ends the call
                                ' here.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue6.Text = Nothing
                                CboValue6.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField6.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue6.Text) Then
                                conditiontext.Add(ReplaceChars(CboField6.Text) & " " & NumericFilterVal(CboFilter6.Text) & " " & CboValue6.Text)
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField6.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField6.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField6.Text) & "]")
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue6.Text = Nothing
                                CboValue6.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField6.Text.Contains(" (D)") Then
                            ' The same phrase test as before, so filter names outside these
                            ' phrases take the today-based branch.
                            If (CboFilter6.Text.Contains("equals") = True Or CboFilter6.Text.Contains("does not equals") = True Or CboFilter6.Text.Contains("less than") = True Or CboFilter6.Text.Contains("less than or equals") = True Or CboFilter6.Text.Contains("greater than") = True Or CboFilter6.Text.Contains("greater than or equals") = True) Then
                                If IsDate(CboValue6.Text) Then
                                    conditiontext.Add(( _
                                        DateFilterFieldName(ReplaceChars(CboField6.Text), _
                                            CboFilter6.Text, CDate(CboValue6.Text))))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField6.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField6.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField6.Text) & "]")
                                ElseIf CboValue6.Text Is Nothing Or CboValue6.Text Is Nothing Or Len(CboValue6.Text) = 0 Then
                                    conditiontext.Add(StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField6.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField6.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField6.Text) & "]")
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue6.Text = Nothing
                                    CboValue6.Focus()
                                    Exit Sub
                                End If
                            Else
                                ' A date filter on row 6 that needs no value relies on the value
                                ' box being hidden. A visible box leads to the message.
                                If CboValue6.Visible = False Then
                                    conditiontext.Add(
                                        DateFilterFieldName(ReplaceChars(CboField6.Text),
                                            CboFilter6.Text, Today))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField6.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField6.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField6.Text) & "]")
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue6.Text = Nothing
                                    CboValue6.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField6.Text.Contains(" (S)") Then
                            ' Row 6 string input is passed on without checks.
                            conditiontext.Add(StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text))
                            Try
                                If Condition_Single.Contains("[" & ReplaceChars(CboField6.Text) & "]") Then
                                Else
                                    Condition_Single.Add("[" & ReplaceChars(CboField6.Text) & "]")
                                End If
                            Catch ex As Exception
                            End Try
                            Condition_Single1.Add("[" & ReplaceChars(CboField6.Text) & "]")
                        End If
                        ' Row 6's remark is added after its condition.
                        Remarkstext.Add(Txt_Remark6.Text)
                    End If


                ' Row 7 repeats the pattern of rows 2 to 6.
                Case 7
                    If CboFilter7.Text <> Nothing Then
                        If CboField7.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue7.Text) Then
                                conditiontext.Add("[" & ReplaceChars(CboField7.Text) & "] " & NumericFilterVal(CboFilter7.Text) & " " & CboValue7.Text)
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField7.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField7.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField7.Text) & "]")
                            ElseIf CboValue7.Text Is Nothing Or CboValue7.Text Is Nothing Or Len(CboValue7.Text) = 0 Then
                                conditiontext.Add(StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text))
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField7.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField7.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField7.Text) & "]")
                            Else
                                ' A bad row 7 value stops the call, and row 8 is not read.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue7.Text = Nothing
                                CboValue7.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField7.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue7.Text) Then
                                conditiontext.Add(ReplaceChars(CboField7.Text) & " " & NumericFilterVal(CboFilter7.Text) & " " & CboValue7.Text)
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField7.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField7.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField7.Text) & "]")
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue7.Text = Nothing
                                CboValue7.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField7.Text.Contains(" (D)") Then
                            ' Row 7 applies the same phrase test to its own filter combo.
                            If (CboFilter7.Text.Contains("equals") = True Or CboFilter7.Text.Contains("does not equals") = True Or CboFilter7.Text.Contains("less than") = True Or CboFilter7.Text.Contains("less than or equals") = True Or CboFilter7.Text.Contains("greater than") = True Or CboFilter7.Text.Contains("greater than or equals") = True) Then
                                If IsDate(CboValue7.Text) Then
                                    conditiontext.Add(( _
                                        DateFilterFieldName(ReplaceChars(CboField7.Text), _
                                            CboFilter7.Text, CDate(CboValue7.Text))))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField7.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField7.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField7.Text) & "]")
                                ElseIf CboValue7.Text Is Nothing Or CboValue7.Text Is Nothing Or Len(CboValue7.Text) = 0 Then
                                    conditiontext.Add(StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField7.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField7.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField7.Text) & "]")
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue7.Text = Nothing
                                    CboValue7.Focus()
                                    Exit Sub
                                End If
                            Else
                                ' With no comparison phrase and a hidden box, row 7 also uses
                                ' today's date.
                                If CboValue7.Visible = False Then
                                    conditiontext.Add(
                                        DateFilterFieldName(ReplaceChars(CboField7.Text),
                                            CboFilter7.Text, Today))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField7.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField7.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField7.Text) & "]")
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue7.Text = Nothing
                                    CboValue7.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField7.Text.Contains(" (S)") Then
                            ' Row 7 string fields are always accepted.
                            conditiontext.Add(StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text))
                            Try
                                If Condition_Single.Contains("[" & ReplaceChars(CboField7.Text) & "]") Then
                                Else
                                    Condition_Single.Add("[" & ReplaceChars(CboField7.Text) & "]")
                                End If
                            Catch ex As Exception
                            End Try
                            Condition_Single1.Add("[" & ReplaceChars(CboField7.Text) & "]")
                        End If
                        ' Row 7's remark is stored in row order.
                        Remarkstext.Add(Txt_Remark7.Text)
                    End If


                ' Row 8 is the last row. Finishing this block without an error is the only path on
                ' which all eight rows have been read.
                Case 8
                    If CboFilter8.Text <> Nothing Then
                        If CboField8.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue8.Text) Then
                                conditiontext.Add("[" & ReplaceChars(CboField8.Text) & "] " & NumericFilterVal(CboFilter8.Text) & " " & CboValue8.Text)
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField8.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField8.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField8.Text) & "]")
                            ElseIf CboValue8.Text Is Nothing Or CboValue8.Text Is Nothing Or Len(CboValue8.Text) = 0 Then
                                conditiontext.Add(StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text))
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField8.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField8.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField8.Text) & "]")
                            Else
                                ' A bad row 8 value stops the call with up to seven earlier rows
                                ' already stored.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue8.Text = Nothing
                                CboValue8.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField8.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue8.Text) Then
                                conditiontext.Add(ReplaceChars(CboField8.Text) & " " & NumericFilterVal(CboFilter8.Text) & " " & CboValue8.Text)
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField8.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField8.Text) & "]")
                                    End If
                                Catch ex As Exception
                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField8.Text) & "]")
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue8.Text = Nothing
                                CboValue8.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField8.Text.Contains(" (D)") Then
                            ' The last repetition of the phrase test, applied to row 8's filter.
                            If (CboFilter8.Text.Contains("equals") = True Or CboFilter8.Text.Contains("does not equals") = True Or CboFilter8.Text.Contains("less than") = True Or CboFilter8.Text.Contains("less than or equals") = True Or CboFilter8.Text.Contains("greater than") = True Or CboFilter8.Text.Contains("greater than or equals") = True) Then
                                If IsDate(CboValue8.Text) Then
                                    conditiontext.Add(( _
                                        DateFilterFieldName(ReplaceChars(CboField8.Text), _
                                            CboFilter8.Text, CDate(CboValue8.Text))))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField8.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField8.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField8.Text) & "]")
                                ElseIf CboValue8.Text Is Nothing Or CboValue8.Text Is Nothing Or Len(CboValue8.Text) = 0 Then
                                    conditiontext.Add(StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField8.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField8.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField8.Text) & "]")
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue8.Text = Nothing
                                    CboValue8.Focus()
                                    Exit Sub
                                End If
                            Else
                                ' For row 8, a hidden value box again leads to today's date.
                                If CboValue8.Visible = False Then
                                    conditiontext.Add(
                                        DateFilterFieldName(ReplaceChars(CboField8.Text),
                                            CboFilter8.Text, Today))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField8.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField8.Text) & "]")
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField8.Text) & "]")
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue8.Text = Nothing
                                    CboValue8.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField8.Text.Contains(" (S)") Then
                            ' Row 8 string conditions go through StringFilterVal unchecked.
                            conditiontext.Add(StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text))
                            Try
                                If Condition_Single.Contains("[" & ReplaceChars(CboField8.Text) & "]") Then
                                Else
                                    Condition_Single.Add("[" & ReplaceChars(CboField8.Text) & "]")
                                End If
                            Catch ex As Exception
                            End Try
                            Condition_Single1.Add("[" & ReplaceChars(CboField8.Text) & "]")
                        End If
                        ' This is the final remark append. Past this point no row can stop the
                        ' call, so the lists are complete.
                        Remarkstext.Add(Txt_Remark8.Text)
                    End If

            End Select
        Next

    End Sub


End Class

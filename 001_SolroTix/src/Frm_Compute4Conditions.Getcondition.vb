' Turns up to eight rows of field, filter, value and remark controls into filter-expression
' pieces, checking each row's value against the type tag in its field text. Getcondition empties
' four form-level lists, then walks rows 1 to 8 in order, so each list keeps row order.
' conditiontext gets one expression per accepted row and Condition_Single1 gets one bracketed
' field name per accepted row. Condition_Single gets each bracketed field name without repeats,
' and Remarkstext gets each processed row's remark. The first row that fails validation shows a
' message, clears and focuses its value box and ends the run, so the lists hold only the earlier
' rows. Option Compare Text makes the file's = string comparisons case-insensitive, but the
' String.Contains tag and phrase tests stay case-sensitive.
Option Compare Text

Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Takes no arguments and returns nothing; its output is the contents of the four lists it
    ''' rebuilds. A rejected row is reported only through the message box and the cleared, focused
    ''' value box, so the lists may hold fewer rows than the user filled in.
    ''' </summary>
    Private Sub Getcondition()

        Dim where As String = Nothing
        ' All four lists are emptied before any row is read, so a repeat call rebuilds them from
        ' scratch rather than appending to the last run. It also means an early Exit Sub leaves
        ' only this run's rows, never stale ones from a previous call.
        conditiontext.Clear()
        Condition_Single.Clear()
        Condition_Single1.Clear()
        Remarkstext.Clear()
        ' Each value of ii selects one row's numbered controls through the Select Case. The
        ' controls are not indexed, so each row's logic is written out in full. Rows are visited
        ' strictly from 1 to 8, which fixes the order of entries in conditiontext,
        ' Condition_Single1 and Remarkstext.
        For ii = 1 To 8
            Select Case ii
                ' Row 1 is the only row that adds to Condition_Single without first calling
                ' Contains. That is enough here, because the list was just cleared and row 1 runs
                ' first, so it cannot already hold the name.
                Case 1

                    ' In VB, comparing a string to Nothing with = matches both Nothing and an
                    ' empty string, so a row with a blank filter box is skipped completely: no
                    ' expression, no field name and no remark. Its field and value boxes are never
                    ' read.
                    If CboFilter1.Text = Nothing Then
                    Else
                        ' String.Contains is an ordinal, case-sensitive .NET method that Option
                        ' Compare Text does not change, so the tag must appear exactly as " (N)",
                        ' with the leading space and capital letter. The tags are tried in the
                        ' order N, C, D, S and the first match wins.
                        If CboField1.Text.Contains(" (N)") Then
                            ' IsNumeric returns False for an empty string, so an empty value does
                            ' not take this branch and falls through to the empty-value test
                            ' below.
                            If IsNumeric(CboValue1.Text) Then
                                ' The expression is built inline. For field text "Amount (N)", the
                                ' chosen filter and value 100, the entry is "[" +
                                ' ReplaceChars("Amount (N)") + "] " + NumericFilterVal(filter) + "
                                ' 100". The value is appended exactly as typed, not as a parsed
                                ' number, so any text IsNumeric accepts goes into the expression
                                ' verbatim.
                                conditiontext.Add("[" & ReplaceChars(CboField1.Text) & "] " & NumericFilterVal(CboFilter1.Text) & " " & CboValue1.Text)
                                Condition_Single.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                ' Condition_Single1 gets the same bracketed name for every row
                                ' that adds an expression. It therefore stays one-to-one and in
                                ' step with conditiontext: entry k of each belongs to the same
                                ' row.
                                Condition_Single1.Add("[" & ReplaceChars(CboField1.Text) & "]")
                            Else
                                ' The test passes only for an empty value, either Nothing or zero
                                ' length; Len returns 0 for Nothing as well as for "". Because Or
                                ' evaluates every operand, Len is still called when the text is
                                ' Nothing, which it accepts. A non-empty, non-numeric value such
                                ' as "12a" fails this test and is rejected below.
                                If CboValue1.Text Is Nothing Or CboValue1.Text Is Nothing Or Len(CboValue1.Text) = 0 Then

                                    ' An empty numeric value is not refused. Instead, the whole
                                    ' expression is built by StringFilterVal from the processed
                                    ' field name, the empty value and the filter text, the same
                                    ' call the (S) branch uses. The numeric path above never calls
                                    ' StringFilterVal.
                                    conditiontext.Add(StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text))
                                    Condition_Single.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                    Condition_Single1.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                Else

                                    ' A rejection ends the whole sub. Later rows are never
                                    ' examined, this row adds no remark, and the lists keep only
                                    ' what earlier rows added; for row 1 that leaves all four
                                    ' lists empty. The value box is emptied and focused so the
                                    ' user can retype it.
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue1.Text = Nothing
                                    CboValue1.Focus()
                                    Exit Sub

                                End If
                            End If
                        ElseIf CboField1.Text.Contains(" (C)") Then
                            ' A (C) field has no empty-value fallback. IsNumeric is False for an
                            ' empty box, so an empty value is refused here, whereas an empty value
                            ' for an (N) field goes to StringFilterVal.
                            If IsNumeric(CboValue1.Text) Then
                                ' Unlike the (N) branch, the field name goes into the expression
                                ' without square brackets, while the two field-name lists below
                                ' still get the bracketed form. For the same field text, an (N)
                                ' row yields "[X] op v" and a (C) row yields "X op v".
                                conditiontext.Add(ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) & " " & CboValue1.Text)
                                Condition_Single.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                Condition_Single1.Add("[" & ReplaceChars(CboField1.Text) & "]")
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue1.Text = Nothing
                                CboValue1.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField1.Text.Contains(" (D)") Then
                            ' "equals" is a substring of "does not equals", "less than or equals"
                            ' and "greater than or equals", and "less than" and "greater than" are
                            ' substrings of their longer forms. The test is therefore true
                            ' whenever the filter text contains "equals", "less than" or "greater
                            ' than". Contains is case-sensitive despite Option Compare Text, so
                            ' "Equals" would not match.
                            If CboFilter1.Text.Contains("equals") Or CboFilter1.Text.Contains("does not equals") Or CboFilter1.Text.Contains("less than") Or CboFilter1.Text.Contains("less than or equals") Or CboFilter1.Text.Contains("greater than") Or CboFilter1.Text.Contains("greater than or equals") Then
                                ' IsDate applies the current culture's date rules. An empty box
                                ' makes it False, which routes the row to the empty-value test
                                ' below.
                                If IsDate(CboValue1.Text) Then
                                    ' The value is passed as the box's text, not as a converted
                                    ' Date. DateFilterFieldName receives the processed field name,
                                    ' the full filter text and that text, and its return value
                                    ' becomes this row's expression.
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField1.Text), CboFilter1.Text, CboValue1.Text))
                                    Condition_Single.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                    Condition_Single1.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                Else
                                    ' As with numbers, an empty value under a comparison filter is
                                    ' accepted and handed to StringFilterVal. Only non-empty text
                                    ' that IsDate rejects is refused.
                                    If CboValue1.Text Is Nothing Or CboValue1.Text Is Nothing Or Len(CboValue1.Text) = 0 Then

                                        conditiontext.Add(StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text))
                                        Condition_Single.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                        Condition_Single1.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                    Else
                                        MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        CboValue1.Text = Nothing
                                        CboValue1.Focus()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                ' A filter with none of the comparison phrases is accepted only
                                ' when the value box is hidden; this code treats a hidden box as a
                                ' sign that no typed value is needed. Whatever text the hidden box
                                ' holds is ignored.
                                If CboValue1.Visible = False Then
                                    ' Today is the current date with no time part. It is passed as
                                    ' a Date, where the comparison branch passes text, so the
                                    ' expression is built against the day the sub runs.
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField1.Text), CboFilter1.Text, Today))
                                    Condition_Single.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                    Condition_Single1.Add("[" & ReplaceChars(CboField1.Text) & "]")
                                Else

                                    ' A visible value box under such a filter is refused even if
                                    ' it holds a valid date, and its text is cleared.
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue1.Text = Nothing
                                    CboValue1.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField1.Text.Contains(" (S)") Then
                            ' (S) fields are not validated. Any value, including an empty one,
                            ' goes to StringFilterVal with the processed field name and the filter
                            ' text, so this branch can never end the sub.
                            conditiontext.Add(StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text))
                            Condition_Single.Add("[" & ReplaceChars(CboField1.Text) & "]")
                            Condition_Single1.Add("[" & ReplaceChars(CboField1.Text) & "]")
                        End If

                        ' The remark is added after the type chain but still inside the
                        ' non-blank-filter branch. It is added even for a row whose field text has
                        ' none of the four tags and so added no expression. For example, row 1
                        ' tagged (S) and row 2 untagged, both with filters, give conditiontext one
                        ' entry but Remarkstext two.
                        Remarkstext.Add(Txt_Remark1.Text)
                    End If
                ' Row 2 repeats row 1's rules using its own numbered controls. The one difference
                ' is that Condition_Single is now guarded by Contains, because row 1 may already
                ' have added the same field.
                Case 2

                    ' A blank filter here skips only row 2; rows 3 to 8 are still read.
                    If CboFilter2.Text = Nothing Then
                    Else
                        If CboField2.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue2.Text) Then
                                conditiontext.Add("[" & ReplaceChars(CboField2.Text) & "] " & NumericFilterVal(CboFilter2.Text) & " " & CboValue2.Text)
                                ' The Try covers only the Condition_Single update. Any exception
                                ' from Contains or Add is swallowed and execution carries on to
                                ' Condition_Single1, so the row is still counted as accepted.
                                Try
                                    ' If the bracketed name is already present, the empty Then
                                    ' branch does nothing, so Condition_Single keeps each field
                                    ' once, in first-seen order. For example, rows 1 and 2 both on
                                    ' "Amount (N)" leave one entry in Condition_Single but two in
                                    ' Condition_Single1.
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField2.Text) & "]") Then

                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField2.Text) & "]")
                                    End If
                                Catch ex As Exception

                                End Try
                                ' Condition_Single1 sits outside the Try and has no duplicate
                                ' check, so it always gains this row's name and its count stays
                                ' equal to conditiontext's.
                                Condition_Single1.Add("[" & ReplaceChars(CboField2.Text) & "]")
                            Else
                                If CboValue2.Text Is Nothing Or CboValue2.Text Is Nothing Or Len(CboValue2.Text) = 0 Then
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
                                    ' Refusing row 2 keeps whatever row 1 added in all four lists,
                                    ' including row 1's remark, and skips rows 3 to 8.
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue2.Text = Nothing
                                    CboValue2.Focus()
                                    Exit Sub
                                End If
                            End If


                        ElseIf CboField2.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue2.Text) Then
                                ' As in row 1, the (C) expression uses the unbracketed field name,
                                ' while Condition_Single and Condition_Single1 store it in
                                ' brackets.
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
                            ' Since Or evaluates every operand, all six Contains calls run even
                            ' after an early one matches. Only the presence of "equals", "less
                            ' than" or "greater than" decides the outcome.
                            If CboFilter2.Text.Contains("equals") Or CboFilter2.Text.Contains("does not equals") Or CboFilter2.Text.Contains("less than") Or CboFilter2.Text.Contains("less than or equals") Or CboFilter2.Text.Contains("greater than") Or CboFilter2.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue2.Text) Then
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField2.Text), CboFilter2.Text, CboValue2.Text))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField2.Text) & "]") Then

                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField2.Text) & "]")
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField2.Text) & "]")
                                Else
                                    ' An empty row-2 date value is accepted and built by
                                    ' StringFilterVal, not DateFilterFieldName.
                                    If CboValue2.Text Is Nothing Or CboValue2.Text Is Nothing Or Len(CboValue2.Text) = 0 Then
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

                                End If
                            Else
                                ' Row 2 follows the same hidden-box rule: the expression uses
                                ' Today, and the row is refused when CboValue2 is shown.
                                If CboValue2.Visible = False Then
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField2.Text), CboFilter2.Text, Today))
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
                            ' Row 2's (S) branch always succeeds; only its guarded
                            ' Condition_Single update differs from row 1.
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
                        ' Row 2's remark follows row 1's in Remarkstext, so remarks keep row order
                        ' like the expressions. A row skipped for a blank filter leaves no
                        ' placeholder.
                        Remarkstext.Add(Txt_Remark2.Text)

                    End If
                ' Rows 3 to 8 copy row 2's logic with their own numbered controls. Any rule change
                ' must be made in all eight cases to keep the rows consistent.
                Case 3
                    ' Blank rows can sit between filled ones. With rows 1 and 3 filled and row 2
                    ' blank, each list gets two entries at indexes 0 and 1, so list positions do
                    ' not match row numbers.
                    If CboFilter3.Text = Nothing Then
                    Else
                        ' The tag is searched anywhere in the field text, not only at the end, so
                        ' any field text containing " (N)" is treated as numeric.
                        If CboField3.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue3.Text) Then
                                conditiontext.Add("[" & ReplaceChars(CboField3.Text) & "] " & NumericFilterVal(CboFilter3.Text) & " " & CboValue3.Text)
                                Try
                                    ' If row 3 names a field already added by row 1 or row 2,
                                    ' Condition_Single is left unchanged while conditiontext still
                                    ' gains row 3's expression.
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField3.Text) & "]") Then

                                    Else

                                        Condition_Single.Add("[" & ReplaceChars(CboField3.Text) & "]")
                                    End If
                                Catch ex As Exception

                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField3.Text) & "]")
                            Else
                                If CboValue3.Text Is Nothing Or CboValue3.Text Is Nothing Or Len(CboValue3.Text) = 0 Then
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
                                    ' A rejected row 3 keeps rows 1 and 2. For example, rows 1 and
                                    ' 2 accepted and row 3 an (N) field with value "abc" leaves
                                    ' two entries in each list, shows the numeric message and
                                    ' empties CboValue3.
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue3.Text = Nothing
                                    CboValue3.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField3.Text.Contains(" (C)") Then
                            ' For a (C) field, row 3 accepts only values IsNumeric takes; a blank
                            ' value is refused, unlike under the (N) tag.
                            If IsNumeric(CboValue3.Text) Then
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
                            ' The phrase test runs before any visibility check. A filter that
                            ' contains a comparison phrase never uses Today, even when the value
                            ' box is hidden; such a row still needs a date or an empty value.
                            If CboFilter3.Text.Contains("equals") Or CboFilter3.Text.Contains("does not equals") Or CboFilter3.Text.Contains("less than") Or CboFilter3.Text.Contains("less than or equals") Or CboFilter3.Text.Contains("greater than") Or CboFilter3.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue3.Text) Then
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField3.Text), CboFilter3.Text, CboValue3.Text))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField3.Text) & "]") Then

                                        Else

                                            Condition_Single.Add("[" & ReplaceChars(CboField3.Text) & "]")
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField3.Text) & "]")
                                Else
                                    ' Accepting an empty value means a date row with a comparison
                                    ' filter and a blank box produces a StringFilterVal expression
                                    ' rather than a date one.
                                    If CboValue3.Text Is Nothing Or CboValue3.Text Is Nothing Or Len(CboValue3.Text) = 0 Then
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
                                End If
                            Else
                                ' Visibility is read at the moment this sub runs; the code does
                                ' not decide here whether the box should be visible.
                                If CboValue3.Visible = False Then
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField3.Text), CboFilter3.Text, Today))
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
                            ' An (S) row passes the value text unchanged, so spaces or mixed case
                            ' typed by the user reach StringFilterVal as entered.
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
                        ' Rows 1 to 3 each add a remark in row order, so Remarkstext for a fully
                        ' accepted three-row run has three entries, even when some remark boxes
                        ' are empty.
                        Remarkstext.Add(Txt_Remark3.Text)
                    End If
                ' Row 4 uses the same eight-way chain; see row 2 for the guarded Condition_Single
                ' update.
                Case 4
                    If CboFilter4.Text = Nothing Then
                    Else
                        ' Because the tags are tried in order, field text containing both " (N)"
                        ' and " (D)" is handled as numeric, and the date rules never apply to it.
                        If CboField4.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue4.Text) Then
                                conditiontext.Add("[" & ReplaceChars(CboField4.Text) & "] " & NumericFilterVal(CboFilter4.Text) & " " & CboValue4.Text)
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField4.Text) & "]") Then

                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField4.Text) & "]")
                                    End If
                                Catch ex As Exception

                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField4.Text) & "]")
                            Else
                                ' Row 4's empty-value fallback matches rows 1 to 3: the empty
                                ' value goes to StringFilterVal instead of being refused.
                                If CboValue4.Text Is Nothing Or CboValue4.Text Is Nothing Or Len(CboValue4.Text) = 0 Then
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
                                    ' Reaching this line leaves rows 1 to 3's accepted entries in
                                    ' place, and CboValue4 receives focus for correction.
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue4.Text = Nothing
                                    CboValue4.Focus()
                                    Exit Sub
                                End If
                            End If


                        ElseIf CboField4.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue4.Text) Then
                                ' With value "7", the entry is ReplaceChars(field) + " " +
                                ' NumericFilterVal(filter) + " 7", with no brackets around the
                                ' field.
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
                            ' For filter text "does not equals", the first operand "equals"
                            ' already matches. The remaining operands still run but cannot change
                            ' the result.
                            If CboFilter4.Text.Contains("equals") Or CboFilter4.Text.Contains("does not equals") Or CboFilter4.Text.Contains("less than") Or CboFilter4.Text.Contains("less than or equals") Or CboFilter4.Text.Contains("greater than") Or CboFilter4.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue4.Text) Then
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField4.Text), CboFilter4.Text, CboValue4.Text))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField4.Text) & "]") Then

                                        Else

                                            Condition_Single.Add("[" & ReplaceChars(CboField4.Text) & "]")
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField4.Text) & "]")
                                Else
                                    If CboValue4.Text Is Nothing Or CboValue4.Text Is Nothing Or Len(CboValue4.Text) = 0 Then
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
                                End If
                            Else
                                ' With CboValue4 hidden and a filter lacking the comparison
                                ' phrases, row 4 adds DateFilterFieldName(ReplaceChars(field),
                                ' filter, Today), whatever the hidden box contains.
                                If CboValue4.Visible = False Then
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField4.Text), CboFilter4.Text, Today))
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
                            ' Row 4's (S) branch runs StringFilterVal first, so its expression is
                            ' added even if the guarded Condition_Single update then throws and is
                            ' swallowed.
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
                        ' A row-4 remark is added only when row 4 was not skipped for a blank
                        ' filter and did not end the sub.
                        Remarkstext.Add(Txt_Remark4.Text)
                    End If
                ' Row 5 starts the second half of the rows; its rules are the same as row 2's.
                Case 5

                    ' The blank-filter check runs before any tag test, so a row with a field
                    ' chosen but no filter contributes nothing.
                    If CboFilter5.Text = Nothing Then

                    Else
                        If CboField5.Text.Contains(" (N)") Then
                            ' IsNumeric is applied to the raw text; the text is not trimmed or
                            ' converted before being appended.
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
                            Else
                                ' When CboValue5 is empty, the (N) row is kept as a
                                ' StringFilterVal expression; non-empty text that is not numeric
                                ' goes to the refusal below.
                                If CboValue5.Text Is Nothing Or CboValue5.Text Is Nothing Or Len(CboValue5.Text) = 0 Then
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
                                    ' Row 5's refusal discards nothing already added; rows 1 to 4
                                    ' stay in the lists exactly as they were.
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue5.Text = Nothing
                                    CboValue5.Focus()
                                    Exit Sub
                                End If
                            End If


                        ElseIf CboField5.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue5.Text) Then
                                ' Row 5's (C) expression follows the unbracketed pattern, so
                                ' callers that combine conditiontext entries receive bare field
                                ' text from (C) rows.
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
                            ' The phrase test is case-sensitive; a filter text such as "Less Than"
                            ' fails it and is handled by the hidden-box rule instead.
                            If CboFilter5.Text.Contains("equals") Or CboFilter5.Text.Contains("does not equals") Or CboFilter5.Text.Contains("less than") Or CboFilter5.Text.Contains("less than or equals") Or CboFilter5.Text.Contains("greater than") Or CboFilter5.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue5.Text) Then
                                    ' The date stays as typed text, so its format reaches
                                    ' DateFilterFieldName unchanged.
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField5.Text), CboFilter5.Text, CboValue5.Text))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField5.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField5.Text) & "]")
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField5.Text) & "]")
                                Else
                                    ' A blank CboValue5 under a comparison filter is accepted
                                    ' through StringFilterVal.
                                    If CboValue5.Text Is Nothing Or CboValue5.Text Is Nothing Or Len(CboValue5.Text) = 0 Then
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
                                End If
                            Else
                                ' Only the visibility of CboValue5 decides whether a
                                ' non-comparison date filter is accepted; its text is not
                                ' inspected.
                                If CboValue5.Visible = False Then
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField5.Text), CboFilter5.Text, Today))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField5.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField5.Text) & "]")
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField5.Text) & "]")
                                Else
                                    ' A visible box here is refused even if it holds a valid date,
                                    ' and the sub ends before rows 6 to 8.
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    CboValue5.Text = Nothing
                                    CboValue5.Focus()
                                    Exit Sub

                                End If
                            End If
                        ElseIf CboField5.Text.Contains(" (S)") Then
                            ' Row 5's (S) branch adds its expression unconditionally, then updates
                            ' the field-name lists.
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

                        ' If row 5's field text has no tag, only this remark is added, and
                        ' Remarkstext moves one entry ahead of conditiontext.
                        Remarkstext.Add(Txt_Remark5.Text)
                    End If

                ' Row 6 applies the same rules through its own numbered controls.
                Case 6
                    If CboFilter6.Text = Nothing Then

                    Else
                        If CboField6.Text.Contains(" (N)") Then
                            ' A numeric row 6 builds its expression inline with brackets, like
                            ' rows 1 to 5.
                            If IsNumeric(CboValue6.Text) Then
                                conditiontext.Add("[" & ReplaceChars(CboField6.Text) & "] " & NumericFilterVal(CboFilter6.Text) & " " & CboValue6.Text)
                                Try
                                    If Condition_Single.Contains("[" & ReplaceChars(CboField6.Text) & "]") Then
                                    Else
                                        Condition_Single.Add("[" & ReplaceChars(CboField6.Text) & "]")
                                    End If
                                Catch ex As Exception

                                End Try
                                Condition_Single1.Add("[" & ReplaceChars(CboField6.Text) & "]")
                            Else
                                ' Row 6 keeps an empty (N) value as a StringFilterVal expression.
                                If CboValue6.Text Is Nothing Or CboValue6.Text Is Nothing Or Len(CboValue6.Text) = 0 Then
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
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue6.Text = Nothing
                                    CboValue6.Focus()
                                    Exit Sub
                                End If
                            End If


                        ElseIf CboField6.Text.Contains(" (C)") Then
                            ' A blank or non-numeric CboValue6 under the (C) tag ends the sub.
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
                            ' Only "equals", "less than" and "greater than" matter here, matched
                            ' case-sensitively.
                            If CboFilter6.Text.Contains("equals") Or CboFilter6.Text.Contains("does not equals") Or CboFilter6.Text.Contains("less than") Or CboFilter6.Text.Contains("less than or equals") Or CboFilter6.Text.Contains("greater than") Or CboFilter6.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue6.Text) Then
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField6.Text), CboFilter6.Text, CboValue6.Text))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField6.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField6.Text) & "]")
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField6.Text) & "]")
                                Else
                                    If CboValue6.Text Is Nothing Or CboValue6.Text Is Nothing Or Len(CboValue6.Text) = 0 Then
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
                                End If
                            Else
                                ' For a non-comparison date filter, row 6 needs CboValue6 hidden
                                ' and then uses Today.
                                If CboValue6.Visible = False Then
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField6.Text), CboFilter6.Text, Today))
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
                            ' Row 6's (S) values are never validated.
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
                        ' Row 6's remark follows any earlier remarks in row order.
                        Remarkstext.Add(Txt_Remark6.Text)
                    End If
                ' Row 7 repeats row 2's logic with its own numbered controls.
                Case 7
                    If CboFilter7.Text = Nothing Then
                    Else
                        If CboField7.Text.Contains(" (N)") Then
                            ' Row 7's numeric expression keeps the value exactly as typed.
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
                            Else
                                ' An empty row-7 numeric value goes to StringFilterVal.
                                If CboValue7.Text Is Nothing Or CboValue7.Text Is Nothing Or Len(CboValue7.Text) = 0 Then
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
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue7.Text = Nothing
                                    CboValue7.Focus()
                                    Exit Sub
                                End If
                            End If


                        ElseIf CboField7.Text.Contains(" (C)") Then
                            ' Row 7's (C) branch requires a numeric value and has no empty
                            ' fallback.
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
                            ' Because of the substring overlap, only three phrases decide this
                            ' test.
                            If CboFilter7.Text.Contains("equals") Or CboFilter7.Text.Contains("does not equals") Or CboFilter7.Text.Contains("less than") Or CboFilter7.Text.Contains("less than or equals") Or CboFilter7.Text.Contains("greater than") Or CboFilter7.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue7.Text) Then
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField7.Text), CboFilter7.Text, CboValue7.Text))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField7.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField7.Text) & "]")
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField7.Text) & "]")
                                Else
                                    If CboValue7.Text Is Nothing Or CboValue7.Text Is Nothing Or Len(CboValue7.Text) = 0 Then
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
                                End If
                            Else
                                ' A hidden CboValue7 makes a non-comparison date filter use Today;
                                ' a visible one ends the sub.
                                If CboValue7.Visible = False Then
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField7.Text), CboFilter7.Text, Today))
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
                            ' Any row-7 (S) value is accepted.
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
                        ' Row 7's remark is added only when its filter is non-blank and the row
                        ' was not refused.
                        Remarkstext.Add(Txt_Remark7.Text)
                    End If

                ' Row 8 is the last row; once it passes, or is skipped for a blank filter, the
                ' loop ends and the four lists are complete.
                Case 8
                    If CboFilter8.Text = Nothing Then
                    Else
                        If CboField8.Text.Contains(" (N)") Then
                            ' A numeric row 8 uses the bracketed inline form.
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
                            Else
                                ' An empty row-8 numeric value is kept through StringFilterVal.
                                If CboValue8.Text Is Nothing Or CboValue8.Text Is Nothing Or Len(CboValue8.Text) = 0 Then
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
                                    ' A refusal at row 8 keeps rows 1 to 7's accepted entries;
                                    ' only row 8's own entries are missing.
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue8.Text = Nothing
                                    CboValue8.Focus()
                                    Exit Sub
                                End If
                            End If


                        ElseIf CboField8.Text.Contains(" (C)") Then
                            ' A (C) row 8 requires a numeric value and writes the field name
                            ' without brackets.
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
                            ' As in every row, the comparison-phrase test decides between the
                            ' typed-date path and the hidden-box, Today path.
                            If CboFilter8.Text.Contains("equals") Or CboFilter8.Text.Contains("does not equals") Or CboFilter8.Text.Contains("less than") Or CboFilter8.Text.Contains("less than or equals") Or CboFilter8.Text.Contains("greater than") Or CboFilter8.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue8.Text) Then
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField8.Text), CboFilter8.Text, CboValue8.Text))
                                    Try
                                        If Condition_Single.Contains("[" & ReplaceChars(CboField8.Text) & "]") Then
                                        Else
                                            Condition_Single.Add("[" & ReplaceChars(CboField8.Text) & "]")
                                        End If
                                    Catch ex As Exception

                                    End Try
                                    Condition_Single1.Add("[" & ReplaceChars(CboField8.Text) & "]")
                                Else
                                    If CboValue8.Text Is Nothing Or CboValue8.Text Is Nothing Or Len(CboValue8.Text) = 0 Then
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
                                End If
                            Else
                                ' On this path row 8's expression depends on the day the sub runs,
                                ' so rerunning on another day gives a different Today value.
                                If CboValue8.Visible = False Then
                                    conditiontext.Add(DateFilterFieldName(ReplaceChars(CboField8.Text), CboFilter8.Text, Today))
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
                            ' Row 8's (S) branch never refuses a value.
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
                        ' After this line the loop ends. For a run with no untagged rows,
                        ' Remarkstext, conditiontext and Condition_Single1 have equal counts,
                        ' while Condition_Single may be shorter.
                        Remarkstext.Add(Txt_Remark8.Text)
                    End If
            End Select
        Next
    End Sub

End Class

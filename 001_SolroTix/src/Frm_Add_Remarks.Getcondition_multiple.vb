' Builds, from up to eight rows of field, filter, value and remark controls, a list of Switch
' expressions that pair each row's condition with its remark, and fills the shared
' Condition_multiple list with the same conditions without the remark. Rows are read in order 1 to
' 8, and a row with an empty filter is skipped. The type suffix in the field text decides how the
' value is checked: numbers are validated and written in invariant form, dates are parsed and
' handed to DateFilterFieldName, and the other cases go through StringFilterVal, always after
' ReplaceChars on the field text. The first row that fails its check shows a message, clears and
' focuses its value box, and ends the scan, so both lists hold only the rows before it. Option
' Compare Text makes the = and <> string tests ignore case, but the Contains tests still match
' case exactly.
Option Compare Text

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Ribbon
Imports System.Data.OleDb
Imports WINCER_PF
Imports System.Diagnostics.CodeAnalysis

Partial Public Class Frm_Add_Remarks
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns one Switch string per accepted row and adds that row's bare condition to
    ''' Condition_multiple at the same step, so index i of the result and index i of
    ''' Condition_multiple always describe the same row. The fields mulcond and Cond are scratch
    ''' space shared across iterations. After the call they hold the strings of the last row built,
    ''' or of the row before a failing one. Callers read the failure only from the message box and
    ''' from the shorter list, because the method returns normally either way.
    ''' </summary>
    Private Function Getcondition_multiple() As List(Of String)
        ' Local list that is handed back to the caller. It holds the Switch forms (condition plus
        ' quoted remark), while Condition_multiple holds the same conditions without the remark.
        Dim Condition_sum As List(Of String) = New List(Of String)()
        ' Clears the shared list first so that it reflects only this call. Without this,
        ' conditions from an earlier run would sit ahead of the new ones and break the index
        ' pairing with the returned list.
        Condition_multiple.Clear()
        Dim Condition5 As String = Nothing
        ' Resets the shared scratch strings so that no text from a previous call can leak into
        ' this one before the first row assigns them.
        mulcond = ""
        Cond = ""
        ' Every pass lands in exactly one Case, so the eight rows are handled strictly in order 1
        ' to 8 and the output lists follow that row order. A GoTo out of any Case ends the loop at
        ' once.
        For K As Integer = 1 To 8

            Select Case K

                ' Row 1 builds its strings exactly as written. Unlike rows 2 to 8, it has no step
                ' that folds a doubled opening bracket back to one.
                Case 1
                    ' Under Option Compare Text, comparing with Nothing treats Nothing as an empty
                    ' string, so this is true only when the filter box has some text. A row with
                    ' no filter chosen contributes nothing and raises no message.
                    If CboFilter1.Text <> Nothing Then
                        ' The suffixes are tested in the order (N), (C), (D), (S), and the first
                        ' match wins. Contains is case-sensitive even under Option Compare Text,
                        ' so " (n)" would match none of them. A field text with none of the four
                        ' suffixes is skipped silently.
                        If CboField1.Text.Contains(" (N)") Then
                            ' IsNumeric accepts the text as typed. The number it reads is written
                            ' in invariant form, unquoted, into both expressions.
                            If IsNumeric(CboValue1.Text) Then
                                ' Worked example: value text "1,500" under a culture whose group
                                ' separator is a comma passes IsNumeric, CDbl gives 1500, and "R"
                                ' writes "1500". A remark of it's ok becomes 'it''s ok', so the
                                ' result ends in "1500,'it''s ok')" with the apostrophe doubled
                                ' inside the quoted literal.
                                mulcond = "Switch([" & ReplaceChars(CboField1.Text) & "] " & NumericFilterVal(CboFilter1.Text) & " " & CDbl(CboValue1.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark1.Text.Replace("'", "''") & "')"
                                ' Same field, operator and number as the Switch form, but without
                                ' the wrapper and the remark. This is the text stored in
                                ' Condition_multiple for filtering on the condition alone.
                                Cond = "[" & ReplaceChars(CboField1.Text) & "] " & NumericFilterVal(CboFilter1.Text) & " " & CDbl(CboValue1.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            ElseIf CboValue1.Text Is Nothing Or CboValue1.Text Is Nothing Or Len(CboValue1.Text) = 0 Then
                                ' StringFilterVal receives the cleaned field name, the empty value
                                ' and the filter text. The "[" written here opens the field
                                ' reference, and the helper's output completes the expression.
                                mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text) & ",'" & Txt_Remark1.Text.Replace("'", "''") & "')"
                                Cond = "[" & StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text) & ""
                            Else
                                ' Any other non-numeric text, such as letters, stops the whole
                                ' scan here. The message names the problem, and the value box is
                                ' reset so that the user can retype it.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue1.Text = Nothing
                                CboValue1.Focus()
                                ' Jumps straight to the return with the lists as built so far.
                                ' Rows after this one are never examined, and this row adds
                                ' nothing because the Add calls below are skipped.
                                GoTo PG_EXIT
                            End If

                            ' Both lists are appended together and only after a string has been
                            ' built, which keeps their counts equal on every path, including early
                            ' exits.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)



                        ElseIf CboField1.Text.Contains(" (C)") Then
                            ' For example, "0.25" gives CDbl 0.25, and "R" writes "0.25" whatever
                            ' the current culture's decimal mark is, so the expression text does
                            ' not depend on the culture.
                            If IsNumeric(CboValue1.Text) Then
                                mulcond = "Switch([" & ReplaceChars(CboField1.Text) & "] " & NumericFilterVal(CboFilter1.Text) & " " & CDbl(CboValue1.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark1.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField1.Text) & "] " & NumericFilterVal(CboFilter1.Text) & " " & CDbl(CboValue1.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue1.Text = Nothing
                                CboValue1.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Reached only after the numeric branch, so both strings here always
                            ' carry a number written in invariant form.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField1.Text.Contains(" (D)") Then
                            ' Contains matches substrings, so any filter text containing "equals",
                            ' "less than" or "greater than" passes this test. The longer phrases
                            ' such as "does not equals" are already covered by "equals" and admit
                            ' no additional filters.
                            If CboFilter1.Text.Contains("equals") Or CboFilter1.Text.Contains("does not equals") Or CboFilter1.Text.Contains("less than") Or CboFilter1.Text.Contains("less than or equals") Or CboFilter1.Text.Contains("greater than") Or CboFilter1.Text.Contains("greater than or equals") Then
                                ' IsDate and CDate both read the text with the current culture's
                                ' date rules, so the same typed text can give a different day on a
                                ' machine set to another culture.
                                If IsDate(CboValue1.Text) Then
                                    ' DateFilterFieldName receives the cleaned field name, the
                                    ' filter wording and the parsed date, and its result follows
                                    ' the opening "[" to form the condition. Any time part typed
                                    ' into the box is carried in the date value.
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField1.Text), CboFilter1.Text, CDate(CboValue1.Text)) & ",'" & Txt_Remark1.Text.Replace("'", "''") & "')"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField1.Text), CboFilter1.Text, CDate(CboValue1.Text)) & ""
                                ElseIf CboValue1.Text Is Nothing Or CboValue1.Text Is Nothing Or Len(CboValue1.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text) & ",'" & Txt_Remark1.Text.Replace("'", "''") & "')"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text) & ""
                                Else
                                    ' Text that is neither a valid date nor empty stops the scan.
                                    ' The box is cleared and focused so that the user can enter a
                                    ' date.
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue1.Text = Nothing
                                    CboValue1.Focus()
                                    GoTo PG_EXIT
                                End If
                            ElseIf CboValue1.Visible = False Then
                                ' Because Today is read on each call, running the same filter on
                                ' another day produces a different date argument for
                                ' DateFilterFieldName.
                                mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField1.Text), CboFilter1.Text, Today) & ",'" & Txt_Remark1.Text.Replace("'", "''") & "')"
                                Cond = "[" & DateFilterFieldName(ReplaceChars(CboField1.Text), CboFilter1.Text, Today) & ""
                            Else
                                ' This branch is reached only when the filter text matches none
                                ' of the listed comparisons and the value box is visible.
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue1.Text = Nothing
                                CboValue1.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Reached from either date path, the typed date or Today, and never
                            ' after the message branches.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField1.Text.Contains(" (S)") Then

                            ' Remark quotes are doubled the same way as in the other branches, so
                            ' a remark containing an apostrophe cannot close the quoted literal
                            ' early.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text) & ",'" & Txt_Remark1.Text.Replace("'", "''") & "')"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text) & ""

                            ' After this point row 1 is finished, and the loop moves on to row 2.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        End If
                    End If


                ' Row 2 follows the same four branches as row 1 with the controls numbered 2.
                ' After each branch it also folds any "[[" in both strings down to "[".
                Case 2

                    ' An empty filter box in row 2 skips only this row. Rows 3 to 8 are still
                    ' read.
                    If CboFilter2.Text <> Nothing Then

                        ' The numeric test comes first, so a field text containing both " (N)" and
                        ' " (D)" is treated as numeric.
                        If CboField2.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue2.Text) Then
                                ' For example, value "-3" gives CDbl -3, written as "-3". A very
                                ' large value such as 1E20 is written by "R" in exponent form as
                                ' "1E+20", and that text goes into the expression as it is.
                                mulcond = "Switch([" & ReplaceChars(CboField2.Text) & "] " & NumericFilterVal(CboFilter2.Text) & " " & CDbl(CboValue2.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark2.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField2.Text) & "] " & NumericFilterVal(CboFilter2.Text) & " " & CDbl(CboValue2.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            ElseIf CboValue2.Text Is Nothing Or CboValue2.Text Is Nothing Or Len(CboValue2.Text) = 0 Then
                                mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text) & ",'" & Txt_Remark2.Text.Replace("'", "''") & "')"
                                Cond = "[" & StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text) & ""
                            Else
                                ' Ends the scan with row 1's strings, if any, already in both
                                ' lists. Row 2 adds nothing.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue2.Text = Nothing
                                CboValue2.Focus()
                                GoTo PG_EXIT
                            End If
                            ' If a helper's text already begins with "[", the prefix added above
                            ' produces "[[", and this folds it to one bracket. For example,
                            ' "[[Amt] > 5" becomes "[Amt] > 5". Replace acts on every "[[" in the
                            ' string, including any inside the quoted remark.
                            Try
                                ' The Catch below swallows any exception from these calls. In that
                                ' case the strings are added unchanged.
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            ' Reached after the folding step, so the stored strings are the folded
                            ' ones.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField2.Text.Contains(" (C)") Then
                            ' The number is parsed with the current culture and written back in
                            ' invariant form, the same way as for the (N) field.
                            If IsNumeric(CboValue2.Text) Then
                                mulcond = "Switch([" & ReplaceChars(CboField2.Text) & "] " & NumericFilterVal(CboFilter2.Text) & " " & CDbl(CboValue2.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark2.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField2.Text) & "] " & NumericFilterVal(CboFilter2.Text) & " " & CDbl(CboValue2.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            Else
                                ' Any non-numeric entry, including an empty one, ends the scan for
                                ' a (C) field in row 2.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue2.Text = Nothing
                                CboValue2.Focus()
                                GoTo PG_EXIT
                            End If

                            ' The folding runs even though this branch builds its expression from
                            ' ReplaceChars directly. It only changes the text if that result
                            ' itself begins with "[".
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' The paired Add calls keep the counts of the two lists equal.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)


                        ElseIf CboField2.Text.Contains(" (D)") Then
                            ' Filter wordings matched here use case-sensitive substring tests. For
                            ' example, "Equals" with a capital E would not match and would fall
                            ' through to the hidden-box test.
                            If CboFilter2.Text.Contains("equals") Or CboFilter2.Text.Contains("does not equals") Or CboFilter2.Text.Contains("less than") Or CboFilter2.Text.Contains("less than or equals") Or CboFilter2.Text.Contains("greater than") Or CboFilter2.Text.Contains("greater than or equals") Then

                                ' A value accepted by IsDate is parsed again by CDate on each of
                                ' the next two lines with the same rules, so both strings get the
                                ' same date.
                                If IsDate(CboValue2.Text) Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField2.Text), CboFilter2.Text, CDate(CboValue2.Text)) & ",'" & Txt_Remark2.Text.Replace("'", "''") & "')"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField2.Text), CboFilter2.Text, CDate(CboValue2.Text)) & ""
                                ElseIf CboValue2.Text Is Nothing Or CboValue2.Text Is Nothing Or Len(CboValue2.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text) & ",'" & Txt_Remark2.Text.Replace("'", "''") & "')"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text) & ""
                                Else
                                    ' Text that cannot be read as a date clears the box and
                                    ' returns the rows gathered so far.
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue2.Text = Nothing
                                    CboValue2.Focus()
                                    GoTo PG_EXIT
                                End If
                            ElseIf CboValue2.Visible = False Then
                                mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField2.Text), CboFilter2.Text, Today) & ",'" & Txt_Remark2.Text.Replace("'", "''") & "')"
                                Cond = "[" & DateFilterFieldName(ReplaceChars(CboField2.Text), CboFilter2.Text, Today) & ""
                            Else
                                ' A non-comparison filter with a visible value box is rejected,
                                ' even if the box holds a valid date.
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue2.Text = Nothing
                                CboValue2.Focus()
                                GoTo PG_EXIT
                            End If


                            ' Folds the doubled bracket from whichever date path produced the
                            ' strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' Row 2's date condition is stored at the next index of both lists.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField2.Text.Contains(" (S)") Then

                            ' StringFilterVal receives the raw value text. Only the remark is
                            ' escaped here.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text) & ",'" & Txt_Remark2.Text.Replace("'", "''") & "')"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text) & ""

                            ' The folding step makes the strings independent of whether
                            ' StringFilterVal's result starts with a bracket.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' This completes row 2. Row 3 comes next in the loop.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If

                    End If

                ' Row 3 reads the controls numbered 3 and repeats row 2's logic, including the
                ' bracket folding.
                Case 3
                    ' When row 3 has no filter, the loop still goes on to row 4.
                    If CboFilter3.Text <> Nothing Then

                        ' The (N) path accepts numeric text or an empty box and rejects anything
                        ' else.
                        If CboField3.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue3.Text) Then
                                ' For example, "12.50" gives 12.5, written as "12.5", so trailing
                                ' zeros typed by the user do not appear in the expression.
                                mulcond = "Switch([" & ReplaceChars(CboField3.Text) & "] " & NumericFilterVal(CboFilter3.Text) & " " & CDbl(CboValue3.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark3.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField3.Text) & "] " & NumericFilterVal(CboFilter3.Text) & " " & CDbl(CboValue3.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            ElseIf CboValue3.Text Is Nothing Or CboValue3.Text Is Nothing Or Len(CboValue3.Text) = 0 Then
                                mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text) & ",'" & Txt_Remark3.Text.Replace("'", "''") & "')"
                                Cond = "[" & StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text) & ""
                            Else
                                ' A failure in row 3 leaves the conditions of rows 1 and 2 that
                                ' were already added in both lists.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue3.Text = Nothing
                                CboValue3.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folds "[[" to "[" throughout both strings. For example, a remark
                            ' "see [[x]]" would come out as "see [x]]".
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' Row 3's pair is added only after folding.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField3.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue3.Text) Then
                                ' The same invariant "R" formatting as in the (N) path is used, so
                                ' 1/3 typed as "0.333333333333333" stays within double precision
                                ' and is written back so that it parses to the same double.
                                mulcond = "Switch([" & ReplaceChars(CboField3.Text) & "] " & NumericFilterVal(CboFilter3.Text) & " " & CDbl(CboValue3.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark3.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField3.Text) & "] " & NumericFilterVal(CboFilter3.Text) & " " & CDbl(CboValue3.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            Else
                                ' An empty or non-numeric value on a (C) field in row 3 ends the
                                ' scan here.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue3.Text = Nothing
                                CboValue3.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folding is applied to the (C) strings as well.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' The (C) condition for row 3 is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField3.Text.Contains(" (D)") Then
                            ' Only "equals", "less than" and "greater than" actually decide this
                            ' test, because every longer phrase contains one of them.
                            If CboFilter3.Text.Contains("equals") Or CboFilter3.Text.Contains("does not equals") Or CboFilter3.Text.Contains("less than") Or CboFilter3.Text.Contains("less than or equals") Or CboFilter3.Text.Contains("greater than") Or CboFilter3.Text.Contains("greater than or equals") Then

                                ' A date parsed from the box goes to DateFilterFieldName as a Date
                                ' value, not as text.
                                If IsDate(CboValue3.Text) Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField3.Text), CboFilter3.Text, CDate(CboValue3.Text)) & ",'" & Txt_Remark3.Text.Replace("'", "''") & "')"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField3.Text), CboFilter3.Text, CDate(CboValue3.Text)) & ""
                                ElseIf CboValue3.Text Is Nothing Or CboValue3.Text Is Nothing Or Len(CboValue3.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text) & ",'" & Txt_Remark3.Text.Replace("'", "''") & "')"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text) & ""
                                Else
                                    ' An unreadable date text in row 3 ends the scan and returns
                                    ' rows 1 and 2.
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue3.Text = Nothing
                                    CboValue3.Focus()
                                    GoTo PG_EXIT
                                End If
                            ElseIf CboValue3.Visible = False Then
                                mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField3.Text), CboFilter3.Text, Today) & ",'" & Txt_Remark3.Text.Replace("'", "''") & "')"
                                Cond = "[" & DateFilterFieldName(ReplaceChars(CboField3.Text), CboFilter3.Text, Today) & ""
                            Else
                                ' A visible box with a non-comparison filter is always rejected,
                                ' whatever it contains.
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue3.Text = Nothing
                                CboValue3.Focus()
                                GoTo PG_EXIT
                            End If
                            ' Date strings are folded just like the other types.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try


                            ' Row 3's date condition is paired in both lists.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField3.Text.Contains(" (S)") Then

                            ' An empty value box is passed on as an empty value. Only the remark
                            ' quotes are doubled.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text) & ",'" & Txt_Remark3.Text.Replace("'", "''") & "')"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text) & ""
                            ' Folds any doubled opening bracket before the strings are stored.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' This completes row 3.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If


                    End If

                ' Row 4 reads the controls numbered 4, with the same branches and folding as rows
                ' 2 and 3.
                Case 4
                    ' A blank filter on row 4 leaves the lists untouched for this row.
                    If CboFilter4.Text <> Nothing Then

                        ' The type suffix is matched case-sensitively, with numeric first.
                        If CboField4.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue4.Text) Then
                                ' The invariant number text keeps the expression independent of
                                ' the machine's decimal mark. For example, "2,5" under a culture
                                ' whose decimal mark is a comma gives 2.5, written as "2.5".
                                mulcond = "Switch([" & ReplaceChars(CboField4.Text) & "] " & NumericFilterVal(CboFilter4.Text) & " " & CDbl(CboValue4.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark4.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField4.Text) & "] " & NumericFilterVal(CboFilter4.Text) & " " & CDbl(CboValue4.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            ElseIf CboValue4.Text Is Nothing Or CboValue4.Text Is Nothing Or Len(CboValue4.Text) = 0 Then
                                mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text) & ",'" & Txt_Remark4.Text.Replace("'", "''") & "')"
                                Cond = "[" & StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text) & ""
                            Else
                                ' Rejecting row 4 returns whatever rows 1 to 3 contributed.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue4.Text = Nothing
                                CboValue4.Focus()
                                GoTo PG_EXIT
                            End If
                            ' Any exception while folding is discarded, and the strings are kept
                            ' as built.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' Row 4's numeric pair is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField4.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue4.Text) Then
                                ' The number is written unquoted, after the operator text from
                                ' NumericFilterVal.
                                mulcond = "Switch([" & ReplaceChars(CboField4.Text) & "] " & NumericFilterVal(CboFilter4.Text) & " " & CDbl(CboValue4.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark4.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField4.Text) & "] " & NumericFilterVal(CboFilter4.Text) & " " & CDbl(CboValue4.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            Else
                                ' An empty box is not accepted for (C).
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue4.Text = Nothing
                                CboValue4.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folding is applied to the (C) strings in row 4.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' The (C) pair for row 4 is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField4.Text.Contains(" (D)") Then
                            ' Case-sensitive substring tests on the filter text decide whether a
                            ' typed date is expected.
                            If CboFilter4.Text.Contains("equals") Or CboFilter4.Text.Contains("does not equals") Or CboFilter4.Text.Contains("less than") Or CboFilter4.Text.Contains("less than or equals") Or CboFilter4.Text.Contains("greater than") Or CboFilter4.Text.Contains("greater than or equals") Then

                                ' The typed text is parsed with the current culture.
                                If IsDate(CboValue4.Text) Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField4.Text), CboFilter4.Text, CDate(CboValue4.Text)) & ",'" & Txt_Remark4.Text.Replace("'", "''") & "')"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField4.Text), CboFilter4.Text, CDate(CboValue4.Text)) & ""
                                ElseIf CboValue4.Text Is Nothing Or CboValue4.Text Is Nothing Or Len(CboValue4.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text) & ",'" & Txt_Remark4.Text.Replace("'", "''") & "')"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text) & ""
                                Else
                                    ' An invalid date text stops at row 4.
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue4.Text = Nothing
                                    CboValue4.Focus()
                                    GoTo PG_EXIT
                                End If
                            ElseIf CboValue4.Visible = False Then
                                mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField4.Text), CboFilter4.Text, Today) & ",'" & Txt_Remark4.Text.Replace("'", "''") & "')"
                                Cond = "[" & DateFilterFieldName(ReplaceChars(CboField4.Text), CboFilter4.Text, Today) & ""
                            Else
                                ' A visible box with a non-comparison filter is rejected.
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue4.Text = Nothing
                                CboValue4.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folds "[[" to "[" in both date strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' The date pair for row 4 is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField4.Text.Contains(" (S)") Then

                            ' The value goes to StringFilterVal as typed.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text) & ",'" & Txt_Remark4.Text.Replace("'", "''") & "')"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text) & ""

                            ' The folding step follows.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' This completes row 4.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If
                    End If

                ' Row 5 reads the controls numbered 5.
                Case 5
                    ' Row 5 behaves like rows 2 to 4, and a blank filter skips it.
                    If CboFilter5.Text <> Nothing Then

                        ' Numeric field test for row 5.
                        If CboField5.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue5.Text) Then
                                ' The "R" format writes the shortest text that parses back to the
                                ' same double.
                                mulcond = "Switch([" & ReplaceChars(CboField5.Text) & "] " & NumericFilterVal(CboFilter5.Text) & " " & CDbl(CboValue5.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark5.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField5.Text) & "] " & NumericFilterVal(CboFilter5.Text) & " " & CDbl(CboValue5.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            ElseIf CboValue5.Text Is Nothing Or CboValue5.Text Is Nothing Or Len(CboValue5.Text) = 0 Then
                                mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text) & ",'" & Txt_Remark5.Text.Replace("'", "''") & "')"
                                Cond = "[" & StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text) & ""
                            Else
                                ' Failing here returns rows 1 to 4 as built.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue5.Text = Nothing
                                CboValue5.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folds doubled brackets in the row 5 numeric strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            ' The numeric pair for row 5 is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField5.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue5.Text) Then
                                ' Same numeric formatting as the (N) path.
                                mulcond = "Switch([" & ReplaceChars(CboField5.Text) & "] " & NumericFilterVal(CboFilter5.Text) & " " & CDbl(CboValue5.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark5.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField5.Text) & "] " & NumericFilterVal(CboFilter5.Text) & " " & CDbl(CboValue5.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            Else
                                ' An empty or non-numeric value is rejected.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue5.Text = Nothing
                                CboValue5.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folding for the (C) strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' The (C) pair for row 5 is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField5.Text.Contains(" (D)") Then
                            ' The same substring rule decides the comparison filters.
                            If CboFilter5.Text.Contains("equals") Or CboFilter5.Text.Contains("does not equals") Or CboFilter5.Text.Contains("less than") Or CboFilter5.Text.Contains("less than or equals") Or CboFilter5.Text.Contains("greater than") Or CboFilter5.Text.Contains("greater than or equals") Then

                                ' IsDate guards the CDate calls on the next two lines, which would
                                ' otherwise throw on unreadable text.
                                If IsDate(CboValue5.Text) Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField5.Text), CboFilter5.Text, CDate(CboValue5.Text)) & ",'" & Txt_Remark5.Text.Replace("'", "''") & "')"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField5.Text), CboFilter5.Text, CDate(CboValue5.Text)) & ""
                                ElseIf CboValue5.Text Is Nothing Or CboValue5.Text Is Nothing Or Len(CboValue5.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text) & ",'" & Txt_Remark5.Text.Replace("'", "''") & "')"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text) & ""
                                Else
                                    ' An unreadable date stops the scan at row 5.
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue5.Text = Nothing
                                    CboValue5.Focus()
                                    GoTo PG_EXIT
                                End If
                            ElseIf CboValue5.Visible = False Then
                                mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField5.Text), CboFilter5.Text, Today) & ",'" & Txt_Remark5.Text.Replace("'", "''") & "')"
                                Cond = "[" & DateFilterFieldName(ReplaceChars(CboField5.Text), CboFilter5.Text, Today) & ""
                            Else
                                ' Non-comparison filter with a visible box is rejected.
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue5.Text = Nothing
                                CboValue5.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folds the date strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try


                            ' The date pair for row 5 is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField5.Text.Contains(" (S)") Then

                            ' Value is passed through and the remark is escaped.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text) & ",'" & Txt_Remark5.Text.Replace("'", "''") & "')"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text) & ""
                            ' Folding for the string strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' This completes row 5.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If
                    End If


                ' Row 6 reads the controls numbered 6.
                Case 6

                    ' Skipped when its filter box is empty.
                    If CboFilter6.Text <> Nothing Then

                        ' Numeric field test for row 6.
                        If CboField6.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue6.Text) Then
                                ' A value such as "100" is written as "100", with no decimal part.
                                mulcond = "Switch([" & ReplaceChars(CboField6.Text) & "] " & NumericFilterVal(CboFilter6.Text) & " " & CDbl(CboValue6.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark6.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField6.Text) & "] " & NumericFilterVal(CboFilter6.Text) & " " & CDbl(CboValue6.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            ElseIf CboValue6.Text Is Nothing Or CboValue6.Text Is Nothing Or Len(CboValue6.Text) = 0 Then
                                mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text) & ",'" & Txt_Remark6.Text.Replace("'", "''") & "')"
                                Cond = "[" & StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text) & ""
                            Else
                                ' Rejection returns rows 1 to 5 as built.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue6.Text = Nothing
                                CboValue6.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folding for row 6 numeric strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            ' The numeric pair is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField6.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue6.Text) Then
                                ' Invariant number text as before.
                                mulcond = "Switch([" & ReplaceChars(CboField6.Text) & "] " & NumericFilterVal(CboFilter6.Text) & " " & CDbl(CboValue6.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark6.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField6.Text) & "] " & NumericFilterVal(CboFilter6.Text) & " " & CDbl(CboValue6.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            Else
                                ' Empty or non-numeric input is rejected.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue6.Text = Nothing
                                CboValue6.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folding for the (C) strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try


                            ' The (C) pair for row 6 is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField6.Text.Contains(" (D)") Then
                            ' Substring match on the comparison wordings.
                            If CboFilter6.Text.Contains("equals") Or CboFilter6.Text.Contains("does not equals") Or CboFilter6.Text.Contains("less than") Or CboFilter6.Text.Contains("less than or equals") Or CboFilter6.Text.Contains("greater than") Or CboFilter6.Text.Contains("greater than or equals") Then

                                ' The typed date is parsed with the current culture.
                                If IsDate(CboValue6.Text) Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField6.Text), CboFilter6.Text, CDate(CboValue6.Text)) & ",'" & Txt_Remark6.Text.Replace("'", "''") & "')"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField6.Text), CboFilter6.Text, CDate(CboValue6.Text)) & ""
                                ElseIf CboValue6.Text Is Nothing Or CboValue6.Text Is Nothing Or Len(CboValue6.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text) & ",'" & Txt_Remark6.Text.Replace("'", "''") & "')"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text) & ""
                                Else
                                    ' Invalid date text stops at row 6.
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue6.Text = Nothing
                                    CboValue6.Focus()
                                    GoTo PG_EXIT
                                End If
                            ElseIf CboValue6.Visible = False Then
                                mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField6.Text), CboFilter6.Text, Today) & ",'" & Txt_Remark6.Text.Replace("'", "''") & "')"
                                Cond = "[" & DateFilterFieldName(ReplaceChars(CboField6.Text), CboFilter6.Text, Today) & ""
                            Else
                                ' A visible box with a non-comparison filter is rejected.
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue6.Text = Nothing
                                CboValue6.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folds the date strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' The date pair for row 6 is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField6.Text.Contains(" (S)") Then

                            ' Only remark quotes are escaped.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text) & ",'" & Txt_Remark6.Text.Replace("'", "''") & "')"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text) & ""
                            ' Folding step.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try


                            ' This completes row 6.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If

                    End If
                ' Row 7 reads the controls numbered 7.
                Case 7

                    ' Skipped when its filter box is empty.
                    If CboFilter7.Text <> Nothing Then

                        ' Numeric field test for row 7.
                        If CboField7.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue7.Text) Then
                                ' Number parsed by CDbl, then written invariantly by "R".
                                mulcond = "Switch([" & ReplaceChars(CboField7.Text) & "] " & NumericFilterVal(CboFilter7.Text) & " " & CDbl(CboValue7.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark7.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField7.Text) & "] " & NumericFilterVal(CboFilter7.Text) & " " & CDbl(CboValue7.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            ElseIf CboValue7.Text Is Nothing Or CboValue7.Text Is Nothing Or Len(CboValue7.Text) = 0 Then
                                mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text) & ",'" & Txt_Remark7.Text.Replace("'", "''") & "')"
                                Cond = "[" & StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text) & ""
                            Else
                                ' Rejection returns rows 1 to 6 as built.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue7.Text = Nothing
                                CboValue7.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folding for row 7 numeric strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            ' The numeric pair is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField7.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue7.Text) Then
                                ' Same invariant formatting.
                                mulcond = "Switch([" & ReplaceChars(CboField7.Text) & "] " & NumericFilterVal(CboFilter7.Text) & " " & CDbl(CboValue7.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark7.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField7.Text) & "] " & NumericFilterVal(CboFilter7.Text) & " " & CDbl(CboValue7.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            Else
                                ' Empty or non-numeric input is rejected.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue7.Text = Nothing
                                CboValue7.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folding for the (C) strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' The (C) pair for row 7 is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField7.Text.Contains(" (D)") Then
                            ' Substring match decides the comparison filters.
                            If CboFilter7.Text.Contains("equals") Or CboFilter7.Text.Contains("does not equals") Or CboFilter7.Text.Contains("less than") Or CboFilter7.Text.Contains("less than or equals") Or CboFilter7.Text.Contains("greater than") Or CboFilter7.Text.Contains("greater than or equals") Then

                                ' The typed date is parsed with the current culture.
                                If IsDate(CboValue7.Text) Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField7.Text), CboFilter7.Text, CDate(CboValue7.Text)) & ",'" & Txt_Remark7.Text.Replace("'", "''") & "')"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField7.Text), CboFilter7.Text, CDate(CboValue7.Text)) & ""
                                ElseIf CboValue7.Text Is Nothing Or CboValue7.Text Is Nothing Or Len(CboValue7.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text) & ",'" & Txt_Remark7.Text.Replace("'", "''") & "')"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text) & ""
                                Else
                                    ' Invalid date text stops at row 7.
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue7.Text = Nothing
                                    CboValue7.Focus()
                                    GoTo PG_EXIT
                                End If
                            ElseIf CboValue7.Visible = False Then
                                mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField7.Text), CboFilter7.Text, Today) & ",'" & Txt_Remark7.Text.Replace("'", "''") & "')"
                                Cond = "[" & DateFilterFieldName(ReplaceChars(CboField7.Text), CboFilter7.Text, Today) & ""
                            Else
                                ' A visible box with a non-comparison filter is rejected.
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue7.Text = Nothing
                                CboValue7.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folds the date strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' The date pair for row 7 is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField7.Text.Contains(" (S)") Then

                            ' Value is passed through as typed.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text) & ",'" & Txt_Remark7.Text.Replace("'", "''") & "')"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text) & ""
                            ' Folding step.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' This completes row 7.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If

                    End If

                ' Row 8 is the last row read. After it the loop ends and the lists are returned in
                ' full.
                Case 8

                    ' Skipped when its filter box is empty.
                    If CboFilter8.Text <> Nothing Then

                        ' Numeric field test for row 8.
                        If CboField8.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue8.Text) Then
                                ' Same parse and invariant write as the other rows.
                                mulcond = "Switch([" & ReplaceChars(CboField8.Text) & "] " & NumericFilterVal(CboFilter8.Text) & " " & CDbl(CboValue8.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark8.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField8.Text) & "] " & NumericFilterVal(CboFilter8.Text) & " " & CDbl(CboValue8.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            ElseIf CboValue8.Text Is Nothing Or CboValue8.Text Is Nothing Or Len(CboValue8.Text) = 0 Then
                                mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text) & ",'" & Txt_Remark8.Text.Replace("'", "''") & "')"
                                Cond = "[" & StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text) & ""
                            Else
                                ' Rejection here returns rows 1 to 7 as built.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue8.Text = Nothing
                                CboValue8.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folding for row 8 numeric strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            ' The numeric pair is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField8.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue8.Text) Then
                                ' Same invariant formatting.
                                mulcond = "Switch([" & ReplaceChars(CboField8.Text) & "] " & NumericFilterVal(CboFilter8.Text) & " " & CDbl(CboValue8.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",'" & Txt_Remark8.Text.Replace("'", "''") & "')"
                                Cond = "[" & ReplaceChars(CboField8.Text) & "] " & NumericFilterVal(CboFilter8.Text) & " " & CDbl(CboValue8.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""

                            Else
                                ' Empty or non-numeric input is rejected.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue8.Text = Nothing
                                CboValue8.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folding for the (C) strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' The (C) pair for row 8 is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField8.Text.Contains(" (D)") Then
                            ' Substring match on the comparison wordings.
                            If CboFilter8.Text.Contains("equals") Or CboFilter8.Text.Contains("does not equals") Or CboFilter8.Text.Contains("less than") Or CboFilter8.Text.Contains("less than or equals") Or CboFilter8.Text.Contains("greater than") Or CboFilter8.Text.Contains("greater than or equals") Then

                                ' The typed date is parsed with the current culture.
                                If IsDate(CboValue8.Text) Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField8.Text), CboFilter8.Text, CDate(CboValue8.Text)) & ",'" & Txt_Remark8.Text.Replace("'", "''") & "')"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField8.Text), CboFilter8.Text, CDate(CboValue8.Text)) & ""
                                ElseIf CboValue8.Text Is Nothing Or CboValue8.Text Is Nothing Or Len(CboValue8.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text) & ",'" & Txt_Remark8.Text.Replace("'", "''") & "')"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text) & ""
                                Else
                                    ' Invalid date text stops at row 8, after all earlier rows are
                                    ' kept.
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue8.Text = Nothing
                                    CboValue8.Focus()
                                    GoTo PG_EXIT
                                End If
                            ElseIf CboValue8.Visible = False Then
                                mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField8.Text), CboFilter8.Text, Today) & ",'" & Txt_Remark8.Text.Replace("'", "''") & "')"
                                Cond = "[" & DateFilterFieldName(ReplaceChars(CboField8.Text), CboFilter8.Text, Today) & ""
                            Else
                                ' A visible box with a non-comparison filter is rejected.
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue8.Text = Nothing
                                CboValue8.Focus()
                                GoTo PG_EXIT
                            End If

                            ' Folds the date strings.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' The date pair for row 8 is stored.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)

                        ElseIf CboField8.Text.Contains(" (S)") Then

                            ' Only remark quotes are escaped.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text) & ",'" & Txt_Remark8.Text.Replace("'", "''") & "')"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text) & ""
                            ' Folding step.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' This completes the last row.
                            Condition_sum.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If

                    End If

            End Select

        Next
' Both the normal end of the loop and every validation failure arrive here. The only difference
' between them is how many rows were added.
PG_EXIT:

        ' Returns the Switch strings. Condition_multiple already holds the matching bare
        ' conditions at the same indices.
        Return Condition_sum

    End Function

End Class

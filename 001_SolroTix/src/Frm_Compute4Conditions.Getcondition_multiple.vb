' Turns up to eight rows of filter controls into two parallel lists of condition strings. For each
' row it builds a Switch(condition, result) expression, which Getcondition_multiple returns, and
' the bare condition, which it appends to the Condition_multiple field. Rows are read in order 1
' to 8, and a row is used only when its filter box has text. The type tag in its field box ("
' (N)", " (C)", " (D)" or " (S)") decides how the value is checked and written out. The fields
' mulcond and Cond are reset once per call and carry over between rows. The first row that fails
' validation shows a message, empties and focuses its value box and ends the loop, so only earlier
' rows are returned.
Option Compare Text

Imports CAATFunctions = SoftCAAT_Functions.CAATFunctions
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports WINCER_GRD.Grid
Imports SoftCAAT_Functions
Imports System.Diagnostics


Partial Public Class Frm_Compute4Conditions
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Wraps a value in single quotes for the expression text and doubles each embedded quote so
    ''' the literal stays closed; a remark of it's high becomes 'it''s high'. A Nothing value gives
    ''' the two-quote literal '' instead of raising an error.
    ''' </summary>
    Private Function QuoteText(ByVal value As String) As String
        If value Is Nothing Then Return "''"
        Return "'" & value.Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Builds one Switch expression per active row and returns them in row order, while the bare
    ''' condition for the same row is appended to Condition_multiple. A row whose field box carries
    ''' none of the four tags adds nothing to either list. On a validation failure the method leaves
    ''' through Exit For and returns the rows already collected; the returned list has no separate
    ''' failure flag, so only the message box and the refocused control show that a row was refused.
    ''' </summary>
    Private Function Getcondition_multiple() As List(Of String)
        ' Local result list, created fresh on every call; Condition_multiple, by contrast, is a
        ' form field that other code can read after this returns.
        Dim cond_multiple As New List(Of String)
        ' Emptied before any row is read so each call rebuilds the bare conditions from scratch
        ' rather than appending to the previous call's entries.
        Condition_multiple.Clear()
        Dim FldName As String = Nothing
        ' mulcond and Cond are reset only here, not at the start of each row. A path that assigns
        ' just one of them therefore leaves the other holding text from an earlier row, or this
        ' empty value if no earlier row set it.
        mulcond = ""
        Cond = ""
        ' Each pass handles one numbered row through the Select Case below. The eight cases read
        ' different numbered controls, and rows 2 to 8 also collapse doubled brackets before
        ' appending.
        For i As Integer = 1 To 8
            Select Case i
                Case 1
                    ' Comparing with Nothing treats it as an empty string, so this row is skipped
                    ' when its filter box is empty. Option Compare Text makes this comparison
                    ' case-insensitive, but the String.Contains tests below are ordinal and
                    ' case-sensitive, so a tag typed as " (n)" matches no branch.
                    If CboFilter1.Text <> Nothing Then
                        ' The tag is found by substring search anywhere in the field text. The
                        ' tags are tried in the order N, C, D, S, and only the first match is
                        ' used.
                        If CboField1.Text.Contains(" (N)") = True Then
                            ' Only this box is tested with IsNumeric, and the number it reads is
                            ' inserted into the expression in invariant form. The between upper
                            ' bound and the multiplier go through Val instead and are never rejected.
                            If (IsNumeric(CboValue1.Text)) Then
                                ' A between filter puts the lower value, then " And ", then the
                                ' upper bound inside the Switch condition. Neither between path
                                ' assigns Cond, so the Cond appended for this row is whatever it
                                ' held before.
                                If CboFilter1.Text.Contains("between") = True Then
                                    ' Any operator text containing "=" anywhere, such as "=" or
                                    ' "<=", makes the Switch result the quoted remark. Any other
                                    ' operator makes the result the field multiplied by the remark
                                    ' read as a number.
                                    If Cbo_Operator1.Text.Contains("=") = True Then
                                        ' Worked case: value 10, upper box 20 and remark Mid give
                                        ' Switch([F] op 10 And 20,'Mid'). Here F stands for what
                                        ' ReplaceChars returns for the field text and op for what
                                        ' NumericFilterVal returns for the filter text.
                                        mulcond = "Switch([" & ReplaceChars(CboField1.Text) & "] " & NumericFilterVal(CboFilter1.Text) & " " & CDbl(CboValue1.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value1.Text) & "," & QuoteText(Txt_Remark1.Text) & ")"
                                    Else
                                        ' The remark box acts as a factor here. Val reads digits
                                        ' up to the first character it cannot use, so a remark
                                        ' with no leading digits, such as abc, yields 0 and the
                                        ' result part becomes ([F] * 0).
                                        mulcond = "Switch([" & ReplaceChars(CboField1.Text) & "] " & NumericFilterVal(CboFilter1.Text) & " " & CDbl(CboValue1.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value1.Text) & ",([" & ReplaceChars(CboField1.Text) & "] * " & Val(Txt_Remark1.Text) & "))"
                                    End If
                                Else
                                    ' Without between, the condition is a single comparison
                                    ' against the value. The same "=" test on the operator box
                                    ' again chooses between the quoted remark and the multiplier
                                    ' form.
                                    If Cbo_Operator1.Text.Contains("=") = True Then
                                        ' CDbl parses the box with the current culture, and
                                        ' ToString("R", InvariantCulture) writes it back with a
                                        ' period decimal separator and enough digits to
                                        ' round-trip. For example, 1e3 becomes 1000, and under a
                                        ' culture that uses the comma as a group separator, 1,500
                                        ' becomes 1500.
                                        mulcond = "Switch([" & ReplaceChars(CboField1.Text) & "] " & NumericFilterVal(CboFilter1.Text) & " " & CDbl(CboValue1.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark1.Text) & ")"
                                        ' This is the only numeric-field path that sets Cond. Cond
                                        ' holds the same test as the Switch condition without the
                                        ' wrapper, for example [F] op 100 for a value of 100.
                                        Cond = "[" & ReplaceChars(CboField1.Text) & "] " & NumericFilterVal(CboFilter1.Text) & " " & CDbl(CboValue1.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                                    Else
                                        ' The multiplier form builds only mulcond. Cond keeps its
                                        ' earlier text, and that text is what gets appended to
                                        ' Condition_multiple for this row.
                                        mulcond = "Switch([" & ReplaceChars(CboField1.Text) & "] " & NumericFilterVal(CboFilter1.Text) & " " & CDbl(CboValue1.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",([" & ReplaceChars(CboField1.Text) & "] * " & Val(Txt_Remark1.Text) & "))"
                                    End If
                                End If
                            Else
                                ' IsNumeric is False for an empty box, so an empty value reaches
                                ' this test and goes to StringFilterVal instead of being rejected.
                                ' Only non-empty, non-numeric text falls through to the message.
                                If (CboValue1.Text Is Nothing) Or CboValue1.Text Is Nothing Or Len(CboValue1.Text) = 0 Then
                                    ' The "[" here is prepended to StringFilterVal's result. Row 1
                                    ' has no doubled-bracket collapse, so if that result also
                                    ' starts with "[", row 1's strings keep "[[" while rows 2 to 8
                                    ' reduce it to one bracket.
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text) & "," & QuoteText(Txt_Remark1.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text) & ""
                                Else
                                    ' On failure the message is shown, the offending value box is
                                    ' emptied and focused, and Exit For leaves the whole loop.
                                    ' This row and all later rows add nothing, and the lists keep
                                    ' only earlier rows.
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue1.Text = Nothing
                                    CboValue1.Focus()
                                    Exit For
                                End If
                            End If
                            ' Both lists are appended together on every path that builds a row.
                            ' This keeps index k of the returned list and of Condition_multiple
                            ' tied to the same row.
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField1.Text.Contains(" (C)") = True Then
                            ' A " (C)" field is checked more strictly than " (N)". An empty value
                            ' is not allowed and shows the numeric message, and there is no
                            ' between or multiplier form, so the result is always the quoted
                            ' remark.
                            If (IsNumeric(CboValue1.Text)) Then
                                ' The value is written in invariant round-trip form, as in the
                                ' numeric branch. A value of -0.25 appears as -0.25 in both
                                ' mulcond and Cond.
                                mulcond = "Switch([" & ReplaceChars(CboField1.Text) & "] " & NumericFilterVal(CboFilter1.Text) & " " & CDbl(CboValue1.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark1.Text) & ")"
                                Cond = "[" & ReplaceChars(CboField1.Text) & "] " & NumericFilterVal(CboFilter1.Text) & " " & CDbl(CboValue1.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue1.Text = Nothing
                                CboValue1.Focus()
                                Exit For
                            End If
                            ' The C branch appends both lists, and this is reached only after
                            ' IsNumeric passed, so both strings here come from this row.
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField1.Text.Contains(" (D)") = True Then
                            ' Contains is a substring test, so this branch takes any filter whose
                            ' text includes "equals", "less than" or "greater than". The longer
                            ' phrases in the list are already matched by the shorter ones.
                            If CboFilter1.Text.Contains("equals") = True Or CboFilter1.Text.Contains("does not equals") = True Or CboFilter1.Text.Contains("less than") = True Or CboFilter1.Text.Contains("less than or equals") = True Or CboFilter1.Text.Contains("greater than") = True Or CboFilter1.Text.Contains("greater than or equals") = True Then
                                ' IsDate accepts text that parses as a date under the current
                                ' culture. That text is handed to DateFilterFieldName as typed,
                                ' without converting it to a Date first.
                                If (IsDate(CboValue1.Text)) Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField1.Text), CboFilter1.Text, CboValue1.Text) & "," & QuoteText(Txt_Remark1.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField1.Text), CboFilter1.Text, CboValue1.Text) & ""
                                ElseIf (CboValue1.Text Is Nothing) Or CboValue1.Text Is Nothing Or Len(CboValue1.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text) & "," & QuoteText(Txt_Remark1.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text) & ""
                                Else
                                    ' Non-empty text that is not a date ends the loop the same way
                                    ' the numeric checks do.
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue1.Text = Nothing
                                    CboValue1.Focus()
                                    Exit For
                                End If
                            ElseIf CboField1.Text.Contains("between") = True Then
                                mulcond = "Switch([" & ReplaceChars(CboField1.Text) & "] " & NumericFilterVal(CboFilter1.Text) & " " & CboValue1.Text & " And " & Cbo_BW_Value1.Text & "," & QuoteText(Txt_Remark1.Text) & ")"
                            Else
                                ' When the value box is hidden, Today's date is passed to
                                ' DateFilterFieldName in place of user input. When the box is
                                ' visible on this path, the row is refused as not a date.
                                If CboValue1.Visible = False Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField1.Text), CboFilter1.Text, Today) & "," & QuoteText(Txt_Remark1.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField1.Text), CboFilter1.Text, Today) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue1.Text = Nothing
                                    CboValue1.Focus()
                                    Exit For
                                End If
                            End If
                            ' Reached from the IsDate, empty-value, raw-range and hidden-box
                            ' paths. The three refusal paths leave through Exit For before getting
                            ' here.
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField1.Text.Contains(" (S)") = True Then
                            ' " (S)" fields are not validated. Whatever value text is present,
                            ' including none, goes through StringFilterVal, and the row is always
                            ' appended.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text) & "," & QuoteText(Txt_Remark1.Text) & ")"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text) & ""
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If
                    End If
                Case 2
                    ' Row 2 reads the numbered-2 controls with the same branch rules as row 1.
                    ' Unlike row 1, it collapses doubled brackets before appending each pair.
                    If CboFilter2.Text <> Nothing Then
                        If CboField2.Text.Contains(" (N)") = True Then
                            If (IsNumeric(CboValue2.Text)) Then
                                ' A between filter adds " And" plus the upper bound read through
                                ' Val right after the lower value.
                                If CboFilter2.Text.Contains("between") = True Then
                                    If Cbo_Operator2.Text.Contains("=") = True Then
                                        ' Worked case: value 5 and upper box 15abc give a
                                        ' condition ending in op 5 And 15. Val drops the trailing
                                        ' letters, and the upper box is never checked with
                                        ' IsNumeric.
                                        mulcond = "Switch([" & ReplaceChars(CboField2.Text) & "] " & NumericFilterVal(CboFilter2.Text) & " " & CDbl(CboValue2.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value2.Text) & "," & QuoteText(Txt_Remark2.Text) & ")"
                                    Else
                                        ' A remark of 2 gives the result ([F] * 2), so the
                                        ' computed value replaces the quoted text used on the "="
                                        ' path.
                                        mulcond = "Switch([" & ReplaceChars(CboField2.Text) & "] " & NumericFilterVal(CboFilter2.Text) & " " & CDbl(CboValue2.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value2.Text) & ",([" & ReplaceChars(CboField2.Text) & "] * " & Val(Txt_Remark2.Text) & "))"
                                    End If
                                Else
                                    If Cbo_Operator2.Text.Contains("=") = True Then
                                        ' Remark text goes through QuoteText, so a remark
                                        ' containing a quote cannot end the literal early. For
                                        ' example, it's becomes 'it''s'.
                                        mulcond = "Switch([" & ReplaceChars(CboField2.Text) & "] " & NumericFilterVal(CboFilter2.Text) & " " & CDbl(CboValue2.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark2.Text) & ")"
                                        ' Cond here is the bare comparison that appears as the
                                        ' first argument inside mulcond.
                                        Cond = "[" & ReplaceChars(CboField2.Text) & "] " & NumericFilterVal(CboFilter2.Text) & " " & CDbl(CboValue2.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                                    Else
                                        mulcond = "Switch([" & ReplaceChars(CboField2.Text) & "] " & NumericFilterVal(CboFilter2.Text) & " " & CDbl(CboValue2.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",([" & ReplaceChars(CboField2.Text) & "] * " & Val(Txt_Remark2.Text) & "))"
                                    End If
                                End If
                            Else
                                ' As in row 1, an empty value in a numeric field is passed to
                                ' StringFilterVal, and only non-empty, non-numeric text is
                                ' refused.
                                If (CboValue2.Text Is Nothing) Or CboValue2.Text Is Nothing Or Len(CboValue2.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text) & "," & QuoteText(Txt_Remark2.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text) & ""
                                Else
                                    ' The refusal clears and focuses CboValue2 and stops the loop.
                                    ' Row 1's entries, if any, remain in both lists.
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue2.Text = Nothing
                                    CboValue2.Focus()
                                    Exit For
                                End If
                            End If
                            ' Every "[[" becomes "[", so a builder result that already starts with
                            ' "[" ends up with one opening bracket; "[" & "[X] = 1" gives "[[X] =
                            ' 1", which becomes "[X] = 1". The empty Catch ignores any exception,
                            ' and the strings are then appended in whatever state they reached.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            ' Appended after the collapse, so the stored strings are the cleaned
                            ' ones.
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField2.Text.Contains(" (C)") = True Then
                            ' Row 2's C branch requires a non-empty numeric value, with the same
                            ' invariant formatting as row 1.
                            If (IsNumeric(CboValue2.Text)) Then
                                mulcond = "Switch([" & ReplaceChars(CboField2.Text) & "] " & NumericFilterVal(CboFilter2.Text) & " " & CDbl(CboValue2.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark2.Text) & ")"
                                Cond = "[" & ReplaceChars(CboField2.Text) & "] " & NumericFilterVal(CboFilter2.Text) & " " & CDbl(CboValue2.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue2.Text = Nothing
                                CboValue2.Focus()
                                Exit For
                            End If
                            ' The same bracket collapse is applied even though this branch builds
                            ' its brackets directly around ReplaceChars's result. The collapse
                            ' changes the text only if that result itself produces "[[".
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField2.Text.Contains(" (D)") = True Then
                            ' Same filter test as row 1: any filter text containing "equals",
                            ' "less than" or "greater than" takes the comparison path.
                            If CboFilter2.Text.Contains("equals") = True Or CboFilter2.Text.Contains("does not equals") = True Or CboFilter2.Text.Contains("less than") = True Or CboFilter2.Text.Contains("less than or equals") = True Or CboFilter2.Text.Contains("greater than") = True Or CboFilter2.Text.Contains("greater than or equals") = True Then
                                ' A parseable date goes to DateFilterFieldName as typed. The "["
                                ' prepended to its result is the one the collapse below may merge.
                                If (IsDate(CboValue2.Text)) Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField2.Text), CboFilter2.Text, CboValue2.Text) & "," & QuoteText(Txt_Remark2.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField2.Text), CboFilter2.Text, CboValue2.Text) & ""
                                ElseIf (CboValue2.Text Is Nothing) Or CboValue2.Text Is Nothing Or Len(CboValue2.Text) = 0 Then
                                    ' An empty value is written through StringFilterVal, so a date
                                    ' field with no value gets the string builder's form of the
                                    ' condition.
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text) & "," & QuoteText(Txt_Remark2.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue2.Text = Nothing
                                    CboValue2.Focus()
                                    Exit For
                                End If
                            ElseIf CboField2.Text.Contains("between") = True Then
                                ' The raw range text is joined with " And " and not validated. A
                                ' lower box of a and an upper box of b produce exactly a And b
                                ' inside the condition.
                                mulcond = "Switch([" & ReplaceChars(CboField2.Text) & "] " & NumericFilterVal(CboFilter2.Text) & " " & CboValue2.Text & " And " & Cbo_BW_Value2.Text & "," & QuoteText(Txt_Remark2.Text) & ")"
                            Else
                                ' Today is used only when the value box is hidden. A visible box
                                ' on this path ends the loop with the date message.
                                If CboValue2.Visible = False Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField2.Text), CboFilter2.Text, Today) & "," & QuoteText(Txt_Remark2.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField2.Text), CboFilter2.Text, Today) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue2.Text = Nothing
                                    CboValue2.Focus()
                                    Exit For
                                End If
                            End If
                            ' The collapse runs for every date path that reaches here, including
                            ' the raw-range path, where only mulcond was assigned.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField2.Text.Contains(" (S)") = True Then
                            ' String fields are never refused. The value, possibly empty, and the
                            ' filter text go straight to StringFilterVal.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text) & "," & QuoteText(Txt_Remark2.Text) & ")"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text) & ""
                            ' The collapse matters most here because both strings start with a
                            ' literal "[" followed by StringFilterVal's result.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If
                    End If
                Case 3
                    ' Row 3 is used only if CboFilter3 has text, whether or not rows 1 and 2 were
                    ' used. Rows are independent apart from the carried-over mulcond and Cond.
                    If CboFilter3.Text <> Nothing Then
                        If CboField3.Text.Contains(" (N)") = True Then
                            If (IsNumeric(CboValue3.Text)) Then
                                ' Same between handling as row 1, reading Cbo_BW_Value3 for the
                                ' upper bound.
                                If CboFilter3.Text.Contains("between") = True Then
                                    If Cbo_Operator3.Text.Contains("=") = True Then
                                        ' Worked case: value 0.5, upper box empty and remark Low
                                        ' give a condition ending in op 0.5 And 0, because Val of
                                        ' an empty box is 0, and the result 'Low'.
                                        mulcond = "Switch([" & ReplaceChars(CboField3.Text) & "] " & NumericFilterVal(CboFilter3.Text) & " " & CDbl(CboValue3.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value3.Text) & "," & QuoteText(Txt_Remark3.Text) & ")"
                                    Else
                                        ' If Txt_Remark3 holds 3.0, the multiplier part becomes
                                        ' ([F] * 3), since Val returns the Double 3 and
                                        ' concatenation writes it without the decimal part.
                                        mulcond = "Switch([" & ReplaceChars(CboField3.Text) & "] " & NumericFilterVal(CboFilter3.Text) & " " & CDbl(CboValue3.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value3.Text) & ",([" & ReplaceChars(CboField3.Text) & "] * " & Val(Txt_Remark3.Text) & "))"
                                    End If
                                Else
                                    If Cbo_Operator3.Text.Contains("=") = True Then
                                        ' An operator of "<=" still takes this quoted-remark path
                                        ' because it contains "=".
                                        mulcond = "Switch([" & ReplaceChars(CboField3.Text) & "] " & NumericFilterVal(CboFilter3.Text) & " " & CDbl(CboValue3.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark3.Text) & ")"
                                        Cond = "[" & ReplaceChars(CboField3.Text) & "] " & NumericFilterVal(CboFilter3.Text) & " " & CDbl(CboValue3.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                                    Else
                                        ' No Cond on this path, so row 3's entry in
                                        ' Condition_multiple repeats whatever Cond held from an
                                        ' earlier row.
                                        mulcond = "Switch([" & ReplaceChars(CboField3.Text) & "] " & NumericFilterVal(CboFilter3.Text) & " " & CDbl(CboValue3.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",([" & ReplaceChars(CboField3.Text) & "] * " & Val(Txt_Remark3.Text) & "))"
                                    End If
                                End If
                            Else
                                ' An empty value is accepted and routed to StringFilterVal; any
                                ' other non-numeric text is refused below.
                                If (CboValue3.Text Is Nothing) Or CboValue3.Text Is Nothing Or Len(CboValue3.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text) & "," & QuoteText(Txt_Remark3.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text) & ""
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue3.Text = Nothing
                                    CboValue3.Focus()
                                    Exit For
                                End If
                            End If
                            ' Doubled brackets are merged before appending, as in row 2, and the
                            ' empty Catch leaves the strings as they were if Replace throws.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField3.Text.Contains(" (C)") = True Then
                            ' The C branch again rejects an empty box. For example, a value of 7
                            ' yields [F] op 7 as Cond and the quoted remark as the Switch result.
                            If (IsNumeric(CboValue3.Text)) Then
                                mulcond = "Switch([" & ReplaceChars(CboField3.Text) & "] " & NumericFilterVal(CboFilter3.Text) & " " & CDbl(CboValue3.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark3.Text) & ")"
                                Cond = "[" & ReplaceChars(CboField3.Text) & "] " & NumericFilterVal(CboFilter3.Text) & " " & CDbl(CboValue3.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue3.Text = Nothing
                                CboValue3.Focus()
                                Exit For
                            End If
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField3.Text.Contains(" (D)") = True Then
                            ' Filter phrases are matched as substrings, so filter text such as
                            ' "does not equals" is caught by the first test for "equals".
                            If CboFilter3.Text.Contains("equals") = True Or CboFilter3.Text.Contains("does not equals") = True Or CboFilter3.Text.Contains("less than") = True Or CboFilter3.Text.Contains("less than or equals") = True Or CboFilter3.Text.Contains("greater than") = True Or CboFilter3.Text.Contains("greater than or equals") = True Then
                                ' The IsDate result depends on the machine's current culture, so
                                ' the same text may pass on one machine and be refused on another.
                                If (IsDate(CboValue3.Text)) Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField3.Text), CboFilter3.Text, CboValue3.Text) & "," & QuoteText(Txt_Remark3.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField3.Text), CboFilter3.Text, CboValue3.Text) & ""
                                ElseIf (CboValue3.Text Is Nothing) Or CboValue3.Text Is Nothing Or Len(CboValue3.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text) & "," & QuoteText(Txt_Remark3.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue3.Text = Nothing
                                    CboValue3.Focus()
                                    Exit For
                                End If
                            ElseIf CboField3.Text.Contains("between") = True Then
                                ' Range text is inserted as typed; neither box is checked here,
                                ' and Cond keeps its earlier value.
                                mulcond = "Switch([" & ReplaceChars(CboField3.Text) & "] " & NumericFilterVal(CboFilter3.Text) & " " & CboValue3.Text & " And " & Cbo_BW_Value3.Text & "," & QuoteText(Txt_Remark3.Text) & ")"
                            Else
                                ' A hidden value box substitutes Today's date. Otherwise the row
                                ' is refused and the loop ends.
                                If CboValue3.Visible = False Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField3.Text), CboFilter3.Text, Today) & "," & QuoteText(Txt_Remark3.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField3.Text), CboFilter3.Text, Today) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue3.Text = Nothing
                                    CboValue3.Focus()
                                    Exit For
                                End If
                            End If
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField3.Text.Contains(" (S)") = True Then
                            ' No validation for string fields: the row is built from whatever
                            ' CboValue3 holds.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text) & "," & QuoteText(Txt_Remark3.Text) & ")"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text) & ""
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If
                    End If
                Case 4
                    If CboFilter4.Text <> Nothing Then
                        ' Row 4 follows the same tag order and validation as the earlier rows,
                        ' reading the numbered-4 controls.
                        If CboField4.Text.Contains(" (N)") = True Then
                            If (IsNumeric(CboValue4.Text)) Then
                                If CboFilter4.Text.Contains("between") = True Then
                                    If Cbo_Operator4.Text.Contains("=") = True Then
                                        ' The between expression puts lower and upper values in
                                        ' one condition joined by " And ". For example, value 100
                                        ' and upper box 250 give op 100 And 250.
                                        mulcond = "Switch([" & ReplaceChars(CboField4.Text) & "] " & NumericFilterVal(CboFilter4.Text) & " " & CDbl(CboValue4.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value4.Text) & "," & QuoteText(Txt_Remark4.Text) & ")"
                                    Else
                                        ' With remark 0.1 the result part multiplies the field by
                                        ' Val's reading of the remark. Val always treats the
                                        ' period as the decimal separator, whatever the current
                                        ' culture.
                                        mulcond = "Switch([" & ReplaceChars(CboField4.Text) & "] " & NumericFilterVal(CboFilter4.Text) & " " & CDbl(CboValue4.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value4.Text) & ",([" & ReplaceChars(CboField4.Text) & "] * " & Val(Txt_Remark4.Text) & "))"
                                    End If
                                Else
                                    If Cbo_Operator4.Text.Contains("=") = True Then
                                        ' For the "=" operator path the Switch result is the
                                        ' quoted remark, so an empty remark box gives ''.
                                        mulcond = "Switch([" & ReplaceChars(CboField4.Text) & "] " & NumericFilterVal(CboFilter4.Text) & " " & CDbl(CboValue4.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark4.Text) & ")"
                                        Cond = "[" & ReplaceChars(CboField4.Text) & "] " & NumericFilterVal(CboFilter4.Text) & " " & CDbl(CboValue4.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                                    Else
                                        mulcond = "Switch([" & ReplaceChars(CboField4.Text) & "] " & NumericFilterVal(CboFilter4.Text) & " " & CDbl(CboValue4.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",([" & ReplaceChars(CboField4.Text) & "] * " & Val(Txt_Remark4.Text) & "))"
                                    End If
                                End If
                            Else
                                ' Empty value: StringFilterVal builds the condition, so a numeric
                                ' field with no value does not stop the loop.
                                If (CboValue4.Text Is Nothing) Or CboValue4.Text Is Nothing Or Len(CboValue4.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text) & "," & QuoteText(Txt_Remark4.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text) & ""
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue4.Text = Nothing
                                    CboValue4.Focus()
                                    Exit For
                                End If
                            End If
                            ' The collapse merges "[[" anywhere in the string, not just at the
                            ' start.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField4.Text.Contains(" (C)") = True Then
                            ' The C branch has no empty-value allowance; an empty CboValue4 ends
                            ' the loop with the numeric message.
                            If (IsNumeric(CboValue4.Text)) Then
                                mulcond = "Switch([" & ReplaceChars(CboField4.Text) & "] " & NumericFilterVal(CboFilter4.Text) & " " & CDbl(CboValue4.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark4.Text) & ")"
                                Cond = "[" & ReplaceChars(CboField4.Text) & "] " & NumericFilterVal(CboFilter4.Text) & " " & CDbl(CboValue4.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue4.Text = Nothing
                                CboValue4.Focus()
                                Exit For
                            End If
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField4.Text.Contains(" (D)") = True Then
                            ' The comparison-phrase test is the same as in earlier rows; filters
                            ' outside it fall to the range or hidden-box paths.
                            If CboFilter4.Text.Contains("equals") = True Or CboFilter4.Text.Contains("does not equals") = True Or CboFilter4.Text.Contains("less than") = True Or CboFilter4.Text.Contains("less than or equals") = True Or CboFilter4.Text.Contains("greater than") = True Or CboFilter4.Text.Contains("greater than or equals") = True Then
                                ' Passing date text straight to DateFilterFieldName means any
                                ' formatting of the date is up to that method.
                                If (IsDate(CboValue4.Text)) Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField4.Text), CboFilter4.Text, CboValue4.Text) & "," & QuoteText(Txt_Remark4.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField4.Text), CboFilter4.Text, CboValue4.Text) & ""
                                ElseIf (CboValue4.Text Is Nothing) Or CboValue4.Text Is Nothing Or Len(CboValue4.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text) & "," & QuoteText(Txt_Remark4.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue4.Text = Nothing
                                    CboValue4.Focus()
                                    Exit For
                                End If
                            ElseIf CboField4.Text.Contains("between") = True Then
                                ' Only mulcond is assigned for a range on a date field; both box
                                ' texts appear unquoted.
                                mulcond = "Switch([" & ReplaceChars(CboField4.Text) & "] " & NumericFilterVal(CboFilter4.Text) & " " & CboValue4.Text & " And " & Cbo_BW_Value4.Text & "," & QuoteText(Txt_Remark4.Text) & ")"
                            Else
                                ' When CboValue4 is hidden the current date is used. A visible box
                                ' here triggers the date message and Exit For.
                                If CboValue4.Visible = False Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField4.Text), CboFilter4.Text, Today) & "," & QuoteText(Txt_Remark4.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField4.Text), CboFilter4.Text, Today) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue4.Text = Nothing
                                    CboValue4.Focus()
                                    Exit For
                                End If
                            End If
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField4.Text.Contains(" (S)") = True Then
                            ' The string path always appends, so a " (S)" row can add an entry
                            ' even with an empty value box.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text) & "," & QuoteText(Txt_Remark4.Text) & ")"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text) & ""
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If
                    End If
                Case 5
                    If CboFilter5.Text <> Nothing Then
                        ' Row 5 uses the same branch structure; only the numbered controls change.
                        If CboField5.Text.Contains(" (N)") = True Then
                            If (IsNumeric(CboValue5.Text)) Then
                                If CboFilter5.Text.Contains("between") = True Then
                                    If Cbo_Operator5.Text.Contains("=") = True Then
                                        ' Value 1e3 is written as 1000 by the round-trip format.
                                        ' With upper box 2000 the condition ends in op 1000 And
                                        ' 2000.
                                        mulcond = "Switch([" & ReplaceChars(CboField5.Text) & "] " & NumericFilterVal(CboFilter5.Text) & " " & CDbl(CboValue5.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value5.Text) & "," & QuoteText(Txt_Remark5.Text) & ")"
                                    Else
                                        ' A remark such as 12 percent gives 12, since Val stops at
                                        ' the space before the letters, and the result is ([F] *
                                        ' 12).
                                        mulcond = "Switch([" & ReplaceChars(CboField5.Text) & "] " & NumericFilterVal(CboFilter5.Text) & " " & CDbl(CboValue5.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value5.Text) & ",([" & ReplaceChars(CboField5.Text) & "] * " & Val(Txt_Remark5.Text) & "))"
                                    End If
                                Else
                                    If Cbo_Operator5.Text.Contains("=") = True Then
                                        ' For the "=" operator the remark text is the result;
                                        ' QuoteText keeps embedded quotes from ending the literal.
                                        mulcond = "Switch([" & ReplaceChars(CboField5.Text) & "] " & NumericFilterVal(CboFilter5.Text) & " " & CDbl(CboValue5.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark5.Text) & ")"
                                        Cond = "[" & ReplaceChars(CboField5.Text) & "] " & NumericFilterVal(CboFilter5.Text) & " " & CDbl(CboValue5.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                                    Else
                                        mulcond = "Switch([" & ReplaceChars(CboField5.Text) & "] " & NumericFilterVal(CboFilter5.Text) & " " & CDbl(CboValue5.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",([" & ReplaceChars(CboField5.Text) & "] * " & Val(Txt_Remark5.Text) & "))"
                                    End If
                                End If
                            Else
                                ' Only an empty value is let through here; any other non-numeric
                                ' text triggers the message below.
                                If (CboValue5.Text Is Nothing) Or CboValue5.Text Is Nothing Or Len(CboValue5.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text) & "," & QuoteText(Txt_Remark5.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text) & ""
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue5.Text = Nothing
                                    CboValue5.Focus()
                                    Exit For
                                End If
                            End If
                            ' Both strings are cleaned before appending, so Condition_multiple
                            ' holds the merged-bracket form as well.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField5.Text.Contains(" (C)") = True Then
                            ' For the C branch, a value such as 2,5 in a culture with a comma
                            ' decimal separator is read as 2.5 and written as 2.5.
                            If (IsNumeric(CboValue5.Text)) Then
                                mulcond = "Switch([" & ReplaceChars(CboField5.Text) & "] " & NumericFilterVal(CboFilter5.Text) & " " & CDbl(CboValue5.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark5.Text) & ")"
                                Cond = "[" & ReplaceChars(CboField5.Text) & "] " & NumericFilterVal(CboFilter5.Text) & " " & CDbl(CboValue5.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue5.Text = Nothing
                                CboValue5.Focus()
                                Exit For
                            End If
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField5.Text.Contains(" (D)") = True Then
                            ' Same substring-based filter test as the other rows.
                            If CboFilter5.Text.Contains("equals") = True Or CboFilter5.Text.Contains("does not equals") = True Or CboFilter5.Text.Contains("less than") = True Or CboFilter5.Text.Contains("less than or equals") = True Or CboFilter5.Text.Contains("greater than") = True Or CboFilter5.Text.Contains("greater than or equals") = True Then
                                If (IsDate(CboValue5.Text)) Then
                                    ' The typed date text is used as is; the current culture
                                    ' governs only the IsDate check.
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField5.Text), CboFilter5.Text, CboValue5.Text) & "," & QuoteText(Txt_Remark5.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField5.Text), CboFilter5.Text, CboValue5.Text) & ""
                                ElseIf (CboValue5.Text Is Nothing) Or CboValue5.Text Is Nothing Or Len(CboValue5.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text) & "," & QuoteText(Txt_Remark5.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue5.Text = Nothing
                                    CboValue5.Focus()
                                    Exit For
                                End If
                            ElseIf CboField5.Text.Contains("between") = True Then
                                ' Range values are inserted raw and Cond is not reassigned.
                                mulcond = "Switch([" & ReplaceChars(CboField5.Text) & "] " & NumericFilterVal(CboFilter5.Text) & " " & CboValue5.Text & " And " & Cbo_BW_Value5.Text & "," & QuoteText(Txt_Remark5.Text) & ")"
                            Else
                                ' The current date stands in for a hidden value box. A visible box
                                ' makes this path refuse the row.
                                If CboValue5.Visible = False Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField5.Text), CboFilter5.Text, Today) & "," & QuoteText(Txt_Remark5.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField5.Text), CboFilter5.Text, Today) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue5.Text = Nothing
                                    CboValue5.Focus()
                                    Exit For
                                End If
                            End If
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField5.Text.Contains(" (S)") = True Then
                            ' String rows skip all checks and always reach the append below.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text) & "," & QuoteText(Txt_Remark5.Text) & ")"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text) & ""
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If
                    End If
                Case 6
                    If CboFilter6.Text <> Nothing Then
                        ' Row 6 mirrors the earlier rows with the numbered-6 controls.
                        If CboField6.Text.Contains(" (N)") = True Then
                            If (IsNumeric(CboValue6.Text)) Then
                                If CboFilter6.Text.Contains("between") = True Then
                                    If Cbo_Operator6.Text.Contains("=") = True Then
                                        ' With value 3 and upper box 9, the condition ends in op 3
                                        ' And 9 and the result is the quoted remark.
                                        mulcond = "Switch([" & ReplaceChars(CboField6.Text) & "] " & NumericFilterVal(CboFilter6.Text) & " " & CDbl(CboValue6.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value6.Text) & "," & QuoteText(Txt_Remark6.Text) & ")"
                                    Else
                                        ' The multiplier result reads Txt_Remark6 through Val, so
                                        ' an empty remark box gives ([F] * 0).
                                        mulcond = "Switch([" & ReplaceChars(CboField6.Text) & "] " & NumericFilterVal(CboFilter6.Text) & " " & CDbl(CboValue6.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value6.Text) & ",([" & ReplaceChars(CboField6.Text) & "] * " & Val(Txt_Remark6.Text) & "))"
                                    End If
                                Else
                                    If Cbo_Operator6.Text.Contains("=") = True Then
                                        ' The quoted-remark result applies whenever the operator
                                        ' text contains "=" anywhere.
                                        mulcond = "Switch([" & ReplaceChars(CboField6.Text) & "] " & NumericFilterVal(CboFilter6.Text) & " " & CDbl(CboValue6.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark6.Text) & ")"
                                        Cond = "[" & ReplaceChars(CboField6.Text) & "] " & NumericFilterVal(CboFilter6.Text) & " " & CDbl(CboValue6.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                                    Else
                                        mulcond = "Switch([" & ReplaceChars(CboField6.Text) & "] " & NumericFilterVal(CboFilter6.Text) & " " & CDbl(CboValue6.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",([" & ReplaceChars(CboField6.Text) & "] * " & Val(Txt_Remark6.Text) & "))"
                                    End If
                                End If
                            Else
                                ' An empty box is handed to StringFilterVal, and only other
                                ' non-numeric text is refused.
                                If (CboValue6.Text Is Nothing) Or CboValue6.Text Is Nothing Or Len(CboValue6.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text) & "," & QuoteText(Txt_Remark6.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text) & ""
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue6.Text = Nothing
                                    CboValue6.Focus()
                                    Exit For
                                End If
                            End If
                            ' The bracket collapse runs before both appends, as in the earlier
                            ' rows.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField6.Text.Contains(" (C)") = True Then
                            ' The C branch requires a numeric value; an empty box is refused with
                            ' the numeric message.
                            If (IsNumeric(CboValue6.Text)) Then
                                mulcond = "Switch([" & ReplaceChars(CboField6.Text) & "] " & NumericFilterVal(CboFilter6.Text) & " " & CDbl(CboValue6.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark6.Text) & ")"
                                Cond = "[" & ReplaceChars(CboField6.Text) & "] " & NumericFilterVal(CboFilter6.Text) & " " & CDbl(CboValue6.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue6.Text = Nothing
                                CboValue6.Focus()
                                Exit For
                            End If
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField6.Text.Contains(" (D)") = True Then
                            ' Filter phrases are tested as substrings, so "less than or equals"
                            ' matches on "equals" first.
                            If CboFilter6.Text.Contains("equals") = True Or CboFilter6.Text.Contains("does not equals") = True Or CboFilter6.Text.Contains("less than") = True Or CboFilter6.Text.Contains("less than or equals") = True Or CboFilter6.Text.Contains("greater than") = True Or CboFilter6.Text.Contains("greater than or equals") = True Then
                                ' The date text goes to DateFilterFieldName unconverted.
                                If (IsDate(CboValue6.Text)) Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField6.Text), CboFilter6.Text, CboValue6.Text) & "," & QuoteText(Txt_Remark6.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField6.Text), CboFilter6.Text, CboValue6.Text) & ""
                                ElseIf (CboValue6.Text Is Nothing) Or CboValue6.Text Is Nothing Or Len(CboValue6.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text) & "," & QuoteText(Txt_Remark6.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue6.Text = Nothing
                                    CboValue6.Focus()
                                    Exit For
                                End If
                            ElseIf CboField6.Text.Contains("between") = True Then
                                ' Only mulcond is built for the range, and both values are
                                ' inserted as typed.
                                mulcond = "Switch([" & ReplaceChars(CboField6.Text) & "] " & NumericFilterVal(CboFilter6.Text) & " " & CboValue6.Text & " And " & Cbo_BW_Value6.Text & "," & QuoteText(Txt_Remark6.Text) & ")"
                            Else
                                ' A hidden value box uses Today's date in place of user input; a
                                ' visible one ends the loop.
                                If CboValue6.Visible = False Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField6.Text), CboFilter6.Text, Today) & "," & QuoteText(Txt_Remark6.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField6.Text), CboFilter6.Text, Today) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue6.Text = Nothing
                                    CboValue6.Focus()
                                    Exit For
                                End If
                            End If
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try

                            ' Appending both lists together keeps row 6's entries at the same
                            ' index in each list.
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField6.Text.Contains(" (S)") = True Then
                            ' A string row is built from CboValue6 with no validation.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text) & "," & QuoteText(Txt_Remark6.Text) & ")"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text) & ""
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If
                    End If
                Case 7
                    If CboFilter7.Text <> Nothing Then
                        ' Row 7 repeats the same logic with the numbered-7 controls.
                        If CboField7.Text.Contains(" (N)") = True Then
                            If (IsNumeric(CboValue7.Text)) Then
                                If CboFilter7.Text.Contains("between") = True Then
                                    If Cbo_Operator7.Text.Contains("=") = True Then
                                        ' Value 50 with upper box 75 gives op 50 And 75 in the
                                        ' condition, and the result is the quoted remark.
                                        mulcond = "Switch([" & ReplaceChars(CboField7.Text) & "] " & NumericFilterVal(CboFilter7.Text) & " " & CDbl(CboValue7.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value7.Text) & "," & QuoteText(Txt_Remark7.Text) & ")"
                                    Else
                                        ' A remark of 1.25 gives a factor of 1.25 through Val, and
                                        ' the field is multiplied by it in the Switch result.
                                        mulcond = "Switch([" & ReplaceChars(CboField7.Text) & "] " & NumericFilterVal(CboFilter7.Text) & " " & CDbl(CboValue7.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value7.Text) & ",([" & ReplaceChars(CboField7.Text) & "] * " & Val(Txt_Remark7.Text) & "))"
                                    End If
                                Else
                                    If Cbo_Operator7.Text.Contains("=") = True Then
                                        ' An operator of ">=" contains "=" and so takes this
                                        ' quoted-remark path.
                                        mulcond = "Switch([" & ReplaceChars(CboField7.Text) & "] " & NumericFilterVal(CboFilter7.Text) & " " & CDbl(CboValue7.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark7.Text) & ")"
                                        Cond = "[" & ReplaceChars(CboField7.Text) & "] " & NumericFilterVal(CboFilter7.Text) & " " & CDbl(CboValue7.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                                    Else
                                        mulcond = "Switch([" & ReplaceChars(CboField7.Text) & "] " & NumericFilterVal(CboFilter7.Text) & " " & CDbl(CboValue7.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",([" & ReplaceChars(CboField7.Text) & "] * " & Val(Txt_Remark7.Text) & "))"
                                    End If
                                End If
                            Else
                                ' Empty values are routed to StringFilterVal rather than refused.
                                If (CboValue7.Text Is Nothing) Or CboValue7.Text Is Nothing Or Len(CboValue7.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text) & "," & QuoteText(Txt_Remark7.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text) & ""
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue7.Text = Nothing
                                    CboValue7.Focus()
                                    Exit For
                                End If
                            End If
                            ' Doubled brackets are merged, and any exception from Replace is
                            ' ignored.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField7.Text.Contains(" (C)") = True Then
                            ' The C branch writes the value in invariant round-trip form, for
                            ' example 42 stays 42.
                            If (IsNumeric(CboValue7.Text)) Then
                                mulcond = "Switch([" & ReplaceChars(CboField7.Text) & "] " & NumericFilterVal(CboFilter7.Text) & " " & CDbl(CboValue7.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark7.Text) & ")"
                                Cond = "[" & ReplaceChars(CboField7.Text) & "] " & NumericFilterVal(CboFilter7.Text) & " " & CDbl(CboValue7.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue7.Text = Nothing
                                CboValue7.Focus()
                                Exit For
                            End If
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField7.Text.Contains(" (D)") = True Then
                            ' Same phrase test as the other rows; the longer phrases add no new
                            ' matches.
                            If CboFilter7.Text.Contains("equals") = True Or CboFilter7.Text.Contains("does not equals") = True Or CboFilter7.Text.Contains("less than") = True Or CboFilter7.Text.Contains("less than or equals") = True Or CboFilter7.Text.Contains("greater than") = True Or CboFilter7.Text.Contains("greater than or equals") = True Then
                                ' IsDate is checked against the current culture, and the text is
                                ' passed on unchanged.
                                If (IsDate(CboValue7.Text)) Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField7.Text), CboFilter7.Text, CboValue7.Text) & "," & QuoteText(Txt_Remark7.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField7.Text), CboFilter7.Text, CboValue7.Text) & ""
                                ElseIf (CboValue7.Text Is Nothing) Or CboValue7.Text Is Nothing Or Len(CboValue7.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text) & "," & QuoteText(Txt_Remark7.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue7.Text = Nothing
                                    CboValue7.Focus()
                                    Exit For
                                End If
                            ElseIf CboField7.Text.Contains("between") = True Then
                                ' The range path assigns mulcond only, with both box texts
                                ' inserted unquoted.
                                mulcond = "Switch([" & ReplaceChars(CboField7.Text) & "] " & NumericFilterVal(CboFilter7.Text) & " " & CboValue7.Text & " And " & Cbo_BW_Value7.Text & "," & QuoteText(Txt_Remark7.Text) & ")"
                            Else
                                ' A hidden CboValue7 makes the current date the compared value;
                                ' otherwise the row is refused.
                                If CboValue7.Visible = False Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField7.Text), CboFilter7.Text, Today) & "," & QuoteText(Txt_Remark7.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField7.Text), CboFilter7.Text, Today) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue7.Text = Nothing
                                    CboValue7.Focus()
                                    Exit For
                                End If
                            End If
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField7.Text.Contains(" (S)") = True Then
                            ' String fields always build and append, whatever is in CboValue7.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text) & "," & QuoteText(Txt_Remark7.Text) & ")"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text) & ""
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If
                    End If
                Case 8
                    If CboFilter8.Text <> Nothing Then
                        ' Row 8 is the last row read. After it, the loop ends and the method
                        ' returns every row that was built.
                        If CboField8.Text.Contains(" (N)") = True Then
                            If (IsNumeric(CboValue8.Text)) Then
                                If CboFilter8.Text.Contains("between") = True Then
                                    If Cbo_Operator8.Text.Contains("=") = True Then
                                        ' Value 200 with upper box 300 gives op 200 And 300. The
                                        ' upper box is read through Val and so is never refused.
                                        mulcond = "Switch([" & ReplaceChars(CboField8.Text) & "] " & NumericFilterVal(CboFilter8.Text) & " " & CDbl(CboValue8.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value8.Text) & "," & QuoteText(Txt_Remark8.Text) & ")"
                                    Else
                                        ' A remark with no leading digits gives a factor of 0
                                        ' through Val, so the result becomes ([F] * 0).
                                        mulcond = "Switch([" & ReplaceChars(CboField8.Text) & "] " & NumericFilterVal(CboFilter8.Text) & " " & CDbl(CboValue8.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " And " & Val(Cbo_BW_Value8.Text) & ",([" & ReplaceChars(CboField8.Text) & "] * " & Val(Txt_Remark8.Text) & "))"
                                    End If
                                Else
                                    If Cbo_Operator8.Text.Contains("=") = True Then
                                        ' The "=" operator path quotes the remark, so a remark of
                                        ' it's becomes 'it''s'.
                                        mulcond = "Switch([" & ReplaceChars(CboField8.Text) & "] " & NumericFilterVal(CboFilter8.Text) & " " & CDbl(CboValue8.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark8.Text) & ")"
                                        Cond = "[" & ReplaceChars(CboField8.Text) & "] " & NumericFilterVal(CboFilter8.Text) & " " & CDbl(CboValue8.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                                    Else
                                        mulcond = "Switch([" & ReplaceChars(CboField8.Text) & "] " & NumericFilterVal(CboFilter8.Text) & " " & CDbl(CboValue8.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ",([" & ReplaceChars(CboField8.Text) & "] * " & Val(Txt_Remark8.Text) & "))"
                                    End If
                                End If
                            Else
                                ' An empty value is accepted and written through StringFilterVal;
                                ' other non-numeric text ends the loop.
                                If (CboValue8.Text Is Nothing) Or CboValue8.Text Is Nothing Or Len(CboValue8.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text) & "," & QuoteText(Txt_Remark8.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text) & ""
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue8.Text = Nothing
                                    CboValue8.Focus()
                                    Exit For
                                End If
                            End If
                            ' The bracket collapse runs before the append, as in rows 2 to 7.
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField8.Text.Contains(" (C)") = True Then
                            ' The C branch again rejects an empty box and writes a valid value in
                            ' invariant form.
                            If (IsNumeric(CboValue8.Text)) Then
                                mulcond = "Switch([" & ReplaceChars(CboField8.Text) & "] " & NumericFilterVal(CboFilter8.Text) & " " & CDbl(CboValue8.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & "," & QuoteText(Txt_Remark8.Text) & ")"
                                Cond = "[" & ReplaceChars(CboField8.Text) & "] " & NumericFilterVal(CboFilter8.Text) & " " & CDbl(CboValue8.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & ""
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue8.Text = Nothing
                                CboValue8.Focus()
                                Exit For
                            End If
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField8.Text.Contains(" (D)") = True Then
                            ' The filter is matched by substring, as in every earlier row.
                            If CboFilter8.Text.Contains("equals") = True Or CboFilter8.Text.Contains("does not equals") = True Or CboFilter8.Text.Contains("less than") = True Or CboFilter8.Text.Contains("less than or equals") = True Or CboFilter8.Text.Contains("greater than") = True Or CboFilter8.Text.Contains("greater than or equals") = True Then
                                ' A parseable date is passed on as typed text.
                                If (IsDate(CboValue8.Text)) Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField8.Text), CboFilter8.Text, CboValue8.Text) & "," & QuoteText(Txt_Remark8.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField8.Text), CboFilter8.Text, CboValue8.Text) & ""
                                ElseIf (CboValue8.Text Is Nothing) Or CboValue8.Text Is Nothing Or Len(CboValue8.Text) = 0 Then
                                    mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text) & "," & QuoteText(Txt_Remark8.Text) & ")"
                                    Cond = "[" & StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue8.Text = Nothing
                                    CboValue8.Focus()
                                    Exit For
                                End If
                            ElseIf CboField8.Text.Contains("between") = True Then
                                ' Both range texts are inserted as typed and Cond is left
                                ' unchanged.
                                mulcond = "Switch([" & ReplaceChars(CboField8.Text) & "] " & NumericFilterVal(CboFilter8.Text) & " " & CboValue8.Text & " And " & Cbo_BW_Value8.Text & "," & QuoteText(Txt_Remark8.Text) & ")"
                            Else
                                ' Today's date replaces user input only when CboValue8 is hidden.
                                If CboValue8.Visible = False Then
                                    mulcond = "Switch([" & DateFilterFieldName(ReplaceChars(CboField8.Text), CboFilter8.Text, Today) & "," & QuoteText(Txt_Remark8.Text) & ")"
                                    Cond = "[" & DateFilterFieldName(ReplaceChars(CboField8.Text), CboFilter8.Text, Today) & ""
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue8.Text = Nothing
                                    CboValue8.Focus()
                                    Exit For
                                End If
                            End If
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        ElseIf CboField8.Text.Contains(" (S)") = True Then
                            ' String rows get no validation and are always appended.
                            mulcond = "Switch([" & StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text) & "," & QuoteText(Txt_Remark8.Text) & ")"
                            Cond = "[" & StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text) & ""
                            Try
                                mulcond = mulcond.Replace("[[", "[")
                                Cond = Cond.Replace("[[", "[")
                            Catch ex As Exception
                            End Try
                            cond_multiple.Add(mulcond)
                            Condition_multiple.Add(Cond)
                        End If
                    End If
            End Select
        Next
        ' After a refusal, the list holds only the rows before the refused one, and
        ' Condition_multiple holds their matching bare conditions at the same indexes.
        Return cond_multiple
    End Function
End Class

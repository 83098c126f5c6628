' When OK is clicked, builds a filter expression from up to eleven rows of field, operator and
' value combo boxes, stores it in gSoAPAnalyticalFilter and closes the form. Rows are visited in
' order from 1 to 11. Each row whose operator box is filled can add one condition, chosen by the
' type marker in its field text (' (N)', ' (C)', ' (D)' or ' (S)'), followed by that row's
' getRadioVal text. ReplaceChars, NumericFilterVal, StringFilterVal and DateFilterFieldName
' produce the pieces of each condition, and this handler validates the values and joins the
' pieces. A value that fails its type check shows a message, clears and focuses that box, and
' leaves without setting the global or closing, so the user can correct it and click OK again.
' Option Compare Text makes the '<>' string tests here case-insensitive, but it does not affect
' String.Contains.
Option Compare Text

Partial Public Class FrmAnaliticalFilter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads only the form's combo boxes and returns nothing. Its one result is the value written
    ''' to gSoAPAnalyticalFilter. Each click rebuilds strCriteria from the start and re-reads every
    ''' row, so clicking again after a rejection repeats the whole build.
    ''' </summary>
    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        Dim strCriteria As String
        Dim intI As Integer
        ' Starting from Nothing lets the end of the method tell 'no row contributed' apart from
        ' built text. VB concatenation treats Nothing as an empty string, so the first append
        ' needs no special case.
        strCriteria = Nothing
        ' Each pass runs exactly one Case, so the loop only fixes the order: row 1's text is
        ' always appended before row 2's, and so on up to row 11. An Exit Sub inside any Case
        ' leaves the whole method, not just the loop.
        For intI = 1 To 11
            Select Case intI
                ' Row 1. The getRadioVal(1) text is written after this row's condition, so it
                ' links row 1 to the next row that adds text, not to an earlier one. The joiner of
                ' the last row that adds text is left at the end for the trims after the loop.
                Case 1
                    ' Comparing with Nothing compares with an empty string, so a row is skipped
                    ' only when its operator box is empty. Its field and value boxes are then
                    ' ignored even if filled, and a filled operator with an empty field still
                    ' enters this block.
                    If CboFilter1.Text <> Nothing Then
                        ' The markers are tested in the order (N), (C), (D), (S), and the first
                        ' one found wins. A field text holding none of them adds nothing for this
                        ' row, not even its joiner, even though an operator was chosen.
                        If CboField1.Text.Contains(" (N)") Then
                            ' IsNumeric and CDbl both read the text in the current culture. Under
                            ' a culture with a comma decimal separator, '1,5' passes, becomes 1.5
                            ' and is written '1.5'. Empty text is not numeric, so it goes to the
                            ' Else branch.
                            If IsNumeric(CboValue1.Text) Then
                                ' Numeric field names are wrapped in square brackets, and the
                                ' number IsNumeric accepts is inserted in invariant form.
                                ' For example, field "Amount (N)", operator mapped to ">" and
                                ' value 500 give "[<name>] > 500 " followed by the row's joiner.
                                strCriteria = strCriteria & "[" & ReplaceChars(CboField1.Text) + "] " & NumericFilterVal(CboFilter1.Text) & " " & CDbl(Me.CboValue1.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) + " " & getRadioVal(1) + " "
                            Else
                                ' An empty numeric value is not rejected. It is handed to
                                ' StringFilterVal, with the field name unbracketed, unlike the
                                ' numeric path above. Len returns 0 for Nothing, so these Or
                                ' tests, which do not short-circuit, cannot throw.
                                If CboValue1.Text Is Nothing Or CboValue1.Text Is Nothing Or Len(CboValue1.Text) = 0 Then
                                    strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text) + " " & getRadioVal(1) + " "
                                Else
                                    ' A rejection keeps nothing. strCriteria is local, so text
                                    ' from earlier rows is dropped, gSoAPAnalyticalFilter keeps
                                    ' whatever it held before, and Me.Close is not reached, so the
                                    ' form stays open.
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    ' Setting Text to Nothing empties the box. The row's field and
                                    ' operator choices stay as they were, so only the value has to
                                    ' be retyped.
                                    CboValue1.Text = Nothing
                                    CboValue1.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField1.Text.Contains(" (C)") Then
                            ' A (C) field uses the same numeric test but has no empty-value
                            ' exception. IsNumeric of empty text is False, so a blank value here
                            ' is always rejected.
                            If IsNumeric(CboValue1.Text) Then
                                ' Unlike (N), the field name goes in without brackets and the
                                ' value is inserted exactly as typed, with no CDbl or invariant
                                ' formatting. So '2.50' stays '2.50', and the decimal separator is
                                ' whatever the user entered.
                                strCriteria = strCriteria & ReplaceChars(CboField1.Text) & " " & NumericFilterVal(CboFilter1.Text) + " " & Me.CboValue1.Text + " " & getRadioVal(1) + " "
                            Else
                                ' The message matches the (N) one, but here an empty value
                                ' triggers it too.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue1.Text = Nothing
                                CboValue1.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField1.Text.Contains(" (D)") Then
                            ' 'does not equals' and 'less than or equals' contain 'equals', and
                            ' 'greater than or equals' contains 'greater than'. So this test
                            ' passes exactly when the operator text contains 'equals', 'less than'
                            ' or 'greater than'. Any other operator falls to the Else branch
                            ' below.
                            If CboFilter1.Text.Contains("equals") Or CboFilter1.Text.Contains("does not equals") Or CboFilter1.Text.Contains("less than") Or CboFilter1.Text.Contains("less than or equals") Or CboFilter1.Text.Contains("greater than") Or CboFilter1.Text.Contains("greater than or equals") Then
                                ' IsDate parses in the current culture. The value is passed to
                                ' DateFilterFieldName as the typed text, not as a converted Date.
                                If IsDate(CboValue1.Text) Then
                                    ' DateFilterFieldName receives the field name, operator and
                                    ' value and returns the whole condition, so this line adds
                                    ' only the separating space and the joiner.
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField1.Text), CboFilter1.Text, CboValue1.Text) & " " & getRadioVal(1) + " "
                                Else
                                    ' Here an empty value is handed to StringFilterVal instead. A
                                    ' value that is neither empty nor a date is rejected and stops
                                    ' the build, like the other invalid rows.
                                    If CboValue1.Text Is Nothing Or CboValue1.Text Is Nothing Or Len(CboValue1.Text) = 0 Then
                                        ' The empty value is passed on unchanged with the field
                                        ' name and operator, and the row still contributes its
                                        ' text and its joiner.
                                        strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField1.Text), CboValue1.Text, CboFilter1.Text) + " " & getRadioVal(1) + " "
                                    Else
                                        ' As with numbers, the box is cleared and focused and all
                                        ' text built so far is abandoned.
                                        MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        CboValue1.Text = Nothing
                                        CboValue1.Focus()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                ' Operators outside the test above take no typed value. The row is
                                ' accepted only while the value box is hidden, and the box's text
                                ' is not read on this path.
                                If CboValue1.Visible = False Then
                                    ' Today() is a Date for the current day at midnight, passed
                                    ' where the other date path passes the typed string.
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField1.Text), CboFilter1.Text, Today()) & " " & getRadioVal(1) + " "
                                Else
                                    ' A visible value box makes the row invalid even when it holds
                                    ' a valid date, because this branch does not call IsDate.
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue1.Text = Nothing
                                    CboValue1.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField1.Text.Contains(" (S)") Then
                            ' (S) fields get no validation. The value, empty or not, goes straight
                            ' to StringFilterVal, so an (S) row never stops the build.
                            strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField1.Text), Me.CboValue1.Text, CboFilter1.Text) + " " & getRadioVal(1) + " "
                        End If
                    End If

                ' Row 2 repeats row 1's rules with its own boxes and getRadioVal(2). If row 1
                ' added nothing, this row's text starts the criteria; otherwise it follows row 1's
                ' joiner directly.
                Case 2
                    If CboFilter2.Text <> Nothing Then
                        If CboField2.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue2.Text) Then
                                ' The invariant form also normalizes the number. Under a
                                ' period-decimal culture, '2.50' becomes 2.5 and is written '2.5'.
                                strCriteria = strCriteria & "[" & ReplaceChars(CboField2.Text) + "] " & NumericFilterVal(CboFilter2.Text) & " " & CDbl(CboValue2.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) + " " & getRadioVal(2) + " "
                            Else
                                If CboValue2.Text Is Nothing Or CboValue2.Text Is Nothing Or Len(CboValue2.Text) = 0 Then
                                    strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text) + " " & getRadioVal(2) + " "
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue2.Text = Nothing
                                    CboValue2.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField2.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue2.Text) Then
                                ' The same typed '2.50' that the (N) path would write as '2.5' is
                                ' written here as '2.50', because (C) rows skip the conversion.
                                strCriteria = strCriteria & ReplaceChars(CboField2.Text) & " " & NumericFilterVal(CboFilter2.Text) + " " & CboValue2.Text + " " & getRadioVal(2) + " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue2.Text = Nothing
                                CboValue2.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField2.Text.Contains(" (D)") Then
                            ' Only operator text containing 'equals', 'less than' or 'greater
                            ' than' sends row 2 down the typed-date path.
                            If CboFilter2.Text.Contains("equals") Or CboFilter2.Text.Contains("does not equals") Or CboFilter2.Text.Contains("less than") Or CboFilter2.Text.Contains("less than or equals") Or CboFilter2.Text.Contains("greater than") Or CboFilter2.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue2.Text) Then
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField2.Text), CboFilter2.Text, CboValue2.Text) & " " & getRadioVal(2) + " "
                                Else
                                    If CboValue2.Text Is Nothing Or CboValue2.Text Is Nothing Or Len(CboValue2.Text) = 0 Then
                                        strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField2.Text), CboValue2.Text, CboFilter2.Text) + " " & getRadioVal(2) + " "
                                    Else
                                        MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        CboValue2.Text = Nothing
                                        CboValue2.Focus()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                ' Only the visibility of CboValue2 decides between using today's
                                ' date and rejecting the row.
                                If CboValue2.Visible = False Then
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField2.Text), CboFilter2.Text, Today()) & " " & getRadioVal(2) + " "
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue2.Text = Nothing
                                    CboValue2.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField2.Text.Contains(" (S)") Then
                            strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField2.Text), Me.CboValue2.Text, CboFilter2.Text) + " " & getRadioVal(2) + " "
                        End If
                    End If

                ' Row 3. Rows are validated one at a time as the loop reaches them. A bad value
                ' here is reported only after rows 1 and 2 have passed, and rows 4 to 11 are not
                ' examined on that click.
                Case 3
                    If CboFilter3.Text <> Nothing Then
                        If CboField3.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue3.Text) Then
                                ' ReplaceChars gets the whole combo text, marker included, and
                                ' whatever it returns is what sits between the brackets.
                                strCriteria = strCriteria & "[" & ReplaceChars(CboField3.Text) + "] " & NumericFilterVal(CboFilter3.Text) & " " & CDbl(CboValue3.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) + " " & getRadioVal(3) + " "
                            Else
                                If CboValue3.Text Is Nothing Or CboValue3.Text Is Nothing Or Len(CboValue3.Text) = 0 Then
                                    strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text) + " " & getRadioVal(3) + " "
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue3.Text = Nothing
                                    CboValue3.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField3.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue3.Text) Then
                                ' A (C) value accepted by IsNumeric in the current culture is
                                ' written in that culture's own form, since no conversion happens.
                                strCriteria = strCriteria & ReplaceChars(CboField3.Text) & " " & NumericFilterVal(CboFilter3.Text) + " " & CboValue3.Text + " " & getRadioVal(3) + " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue3.Text = Nothing
                                CboValue3.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField3.Text.Contains(" (D)") Then
                            ' String.Contains compares ordinally and case-sensitively regardless
                            ' of Option Compare Text. An operator spelled 'Equals' would not pass
                            ' this test and would take the hidden-box branch instead.
                            If CboFilter3.Text.Contains("equals") Or CboFilter3.Text.Contains("does not equals") Or CboFilter3.Text.Contains("less than") Or CboFilter3.Text.Contains("less than or equals") Or CboFilter3.Text.Contains("greater than") Or CboFilter3.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue3.Text) Then
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField3.Text), CboFilter3.Text, CboValue3.Text) & " " & getRadioVal(3) + " "
                                Else
                                    If CboValue3.Text Is Nothing Or CboValue3.Text Is Nothing Or Len(CboValue3.Text) = 0 Then
                                        strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField3.Text), CboValue3.Text, CboFilter3.Text) + " " & getRadioVal(3) + " "
                                    Else
                                        MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        CboValue3.Text = Nothing
                                        CboValue3.Focus()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                If CboValue3.Visible = False Then
                                    ' On this path today's date stands in for the value, so the
                                    ' condition changes from day to day while the row's settings
                                    ' stay the same.
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField3.Text), CboFilter3.Text, Today()) & " " & getRadioVal(3) + " "
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue3.Text = Nothing
                                    CboValue3.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField3.Text.Contains(" (S)") Then
                            strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField3.Text), Me.CboValue3.Text, CboFilter3.Text) + " " & getRadioVal(3) + " "
                        End If
                    End If

                ' Row 4. Suppose only rows 1 and 4 are filled. The text then reads row 1's
                ' condition, getRadioVal(1), row 4's condition, getRadioVal(4). Rows 2 and 3 add
                ' nothing, and getRadioVal(4) stays at the end for the trims unless a later row
                ' adds text.
                Case 4
                    If CboFilter4.Text <> Nothing Then
                        If CboField4.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue4.Text) Then
                                strCriteria = strCriteria & "[" & ReplaceChars(CboField4.Text) + "] " & NumericFilterVal(CboFilter4.Text) & " " & CDbl(CboValue4.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) + " " & getRadioVal(4) + " "
                            Else
                                ' This is row 1's empty-value exception: a blank value for an (N)
                                ' field is forwarded rather than rejected.
                                If CboValue4.Text Is Nothing Or CboValue4.Text Is Nothing Or Len(CboValue4.Text) = 0 Then
                                    strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text) + " " & getRadioVal(4) + " "
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue4.Text = Nothing
                                    CboValue4.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField4.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue4.Text) Then
                                strCriteria = strCriteria & ReplaceChars(CboField4.Text) & " " & NumericFilterVal(CboFilter4.Text) + " " & CboValue4.Text + " " & getRadioVal(4) + " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue4.Text = Nothing
                                CboValue4.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField4.Text.Contains(" (D)") Then
                            If CboFilter4.Text.Contains("equals") Or CboFilter4.Text.Contains("does not equals") Or CboFilter4.Text.Contains("less than") Or CboFilter4.Text.Contains("less than or equals") Or CboFilter4.Text.Contains("greater than") Or CboFilter4.Text.Contains("greater than or equals") Then
                                ' A value that IsDate accepts is forwarded as typed. Any
                                ' reformatting of it is left to DateFilterFieldName.
                                If IsDate(CboValue4.Text) Then
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField4.Text), CboFilter4.Text, CboValue4.Text) & " " & getRadioVal(4) + " "
                                Else
                                    If CboValue4.Text Is Nothing Or CboValue4.Text Is Nothing Or Len(CboValue4.Text) = 0 Then
                                        strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField4.Text), CboValue4.Text, CboFilter4.Text) + " " & getRadioVal(4) + " "
                                    Else
                                        MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        CboValue4.Text = Nothing
                                        CboValue4.Focus()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                If CboValue4.Visible = False Then
                                    ' Hidden value box: the condition is built from the field, the
                                    ' operator and today's date only.
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField4.Text), CboFilter4.Text, Today()) & " " & getRadioVal(4) + " "
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue4.Text = Nothing
                                    CboValue4.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField4.Text.Contains(" (S)") Then
                            strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField4.Text), Me.CboValue4.Text, CboFilter4.Text) + " " & getRadioVal(4) + " "
                        End If
                    End If

                ' Row 5 follows row 1's rules; the only row-specific parts are its boxes and the
                ' index 5 given to getRadioVal.
                Case 5
                    If CboFilter5.Text <> Nothing Then
                        If CboField5.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue5.Text) Then
                                ' getRadioVal(5) is appended even when this turns out to be the
                                ' last row with text. The trims after the loop handle that
                                ' trailing joiner.
                                strCriteria = strCriteria & "[" & ReplaceChars(CboField5.Text) + "] " & NumericFilterVal(CboFilter5.Text) & " " & CDbl(CboValue5.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) + " " & getRadioVal(5) + " "
                            Else
                                If CboValue5.Text Is Nothing Or CboValue5.Text Is Nothing Or Len(CboValue5.Text) = 0 Then
                                    strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text) + " " & getRadioVal(5) + " "
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue5.Text = Nothing
                                    CboValue5.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField5.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue5.Text) Then
                                ' The operator text still comes from NumericFilterVal, so (N) and
                                ' (C) rows share the same operator mapping and differ only in
                                ' brackets and value formatting.
                                strCriteria = strCriteria & ReplaceChars(CboField5.Text) & " " & NumericFilterVal(CboFilter5.Text) + " " & CboValue5.Text + " " & getRadioVal(5) + " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue5.Text = Nothing
                                CboValue5.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField5.Text.Contains(" (D)") Then
                            If CboFilter5.Text.Contains("equals") Or CboFilter5.Text.Contains("does not equals") Or CboFilter5.Text.Contains("less than") Or CboFilter5.Text.Contains("less than or equals") Or CboFilter5.Text.Contains("greater than") Or CboFilter5.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue5.Text) Then
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField5.Text), CboFilter5.Text, CboValue5.Text) & " " & getRadioVal(5) + " "
                                Else
                                    ' A date value that is neither empty nor valid is rejected
                                    ' here and stops the build, as in row 1.
                                    If CboValue5.Text Is Nothing Or CboValue5.Text Is Nothing Or Len(CboValue5.Text) = 0 Then
                                        strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField5.Text), CboValue5.Text, CboFilter5.Text) + " " & getRadioVal(5) + " "
                                    Else
                                        MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        CboValue5.Text = Nothing
                                        CboValue5.Focus()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                If CboValue5.Visible = False Then
                                    ' Today() is evaluated at the moment OK is clicked, not when
                                    ' the row was filled in.
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField5.Text), CboFilter5.Text, Today()) & " " & getRadioVal(5) + " "
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue5.Text = Nothing
                                    CboValue5.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField5.Text.Contains(" (S)") Then
                            ' An (S) row with a blank value still adds a condition and a joiner.
                            strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField5.Text), Me.CboValue5.Text, CboFilter5.Text) + " " & getRadioVal(5) + " "
                        End If
                    End If

                ' Row 6. Its joiner connects it to row 7 or to the next later row that adds text.
                Case 6
                    If CboFilter6.Text <> Nothing Then
                        If CboField6.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue6.Text) Then
                                ' Number values pass through CDbl, so the text written is the
                                ' shortest round-trip form of the parsed double, not the typed
                                ' characters.
                                strCriteria = strCriteria & "[" & ReplaceChars(CboField6.Text) + "] " & NumericFilterVal(CboFilter6.Text) & " " & CDbl(CboValue6.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) + " " & getRadioVal(6) + " "
                            Else
                                If CboValue6.Text Is Nothing Or CboValue6.Text Is Nothing Or Len(CboValue6.Text) = 0 Then
                                    strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text) + " " & getRadioVal(6) + " "
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue6.Text = Nothing
                                    CboValue6.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField6.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue6.Text) Then
                                ' A non-numeric value for a (C) field ends the build here,
                                ' whatever rows 7 to 11 hold.
                                strCriteria = strCriteria & ReplaceChars(CboField6.Text) & " " & NumericFilterVal(CboFilter6.Text) + " " & CboValue6.Text + " " & getRadioVal(6) + " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue6.Text = Nothing
                                CboValue6.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField6.Text.Contains(" (D)") Then
                            ' An operator that mentions none of the three phrases skips IsDate for
                            ' this row entirely.
                            If CboFilter6.Text.Contains("equals") Or CboFilter6.Text.Contains("does not equals") Or CboFilter6.Text.Contains("less than") Or CboFilter6.Text.Contains("less than or equals") Or CboFilter6.Text.Contains("greater than") Or CboFilter6.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue6.Text) Then
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField6.Text), CboFilter6.Text, CboValue6.Text) & " " & getRadioVal(6) + " "
                                Else
                                    If CboValue6.Text Is Nothing Or CboValue6.Text Is Nothing Or Len(CboValue6.Text) = 0 Then
                                        strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField6.Text), CboValue6.Text, CboFilter6.Text) + " " & getRadioVal(6) + " "
                                    Else
                                        MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        CboValue6.Text = Nothing
                                        CboValue6.Focus()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                If CboValue6.Visible = False Then
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField6.Text), CboFilter6.Text, Today()) & " " & getRadioVal(6) + " "
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue6.Text = Nothing
                                    CboValue6.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField6.Text.Contains(" (S)") Then
                            ' The (S) branch is the last in the ElseIf chain, so a field text that
                            ' also contains an earlier marker never reaches it.
                            strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField6.Text), Me.CboValue6.Text, CboFilter6.Text) + " " & getRadioVal(6) + " "
                        End If
                    End If

                ' Row 7 is handled like row 1, with CboField7, CboFilter7, CboValue7 and
                ' getRadioVal(7).
                Case 7
                    If CboFilter7.Text <> Nothing Then
                        If CboField7.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue7.Text) Then
                                ' The brackets around the field name appear only on this numeric
                                ' path. The empty-value path below passes the name to
                                ' StringFilterVal without them.
                                strCriteria = strCriteria & "[" & ReplaceChars(CboField7.Text) + "] " & NumericFilterVal(CboFilter7.Text) & " " & CDbl(CboValue7.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) + " " & getRadioVal(7) + " "
                            Else
                                If CboValue7.Text Is Nothing Or CboValue7.Text Is Nothing Or Len(CboValue7.Text) = 0 Then
                                    strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text) + " " & getRadioVal(7) + " "
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue7.Text = Nothing
                                    CboValue7.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField7.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue7.Text) Then
                                ' The spaces placed around NumericFilterVal's result are the only
                                ' separators between field, operator and value on this path.
                                strCriteria = strCriteria & ReplaceChars(CboField7.Text) & " " & NumericFilterVal(CboFilter7.Text) + " " & CboValue7.Text + " " & getRadioVal(7) + " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue7.Text = Nothing
                                CboValue7.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField7.Text.Contains(" (D)") Then
                            If CboFilter7.Text.Contains("equals") Or CboFilter7.Text.Contains("does not equals") Or CboFilter7.Text.Contains("less than") Or CboFilter7.Text.Contains("less than or equals") Or CboFilter7.Text.Contains("greater than") Or CboFilter7.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue7.Text) Then
                                    ' DateFilterFieldName's result is used as returned, with no
                                    ' brackets added around the field name here.
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField7.Text), CboFilter7.Text, CboValue7.Text) & " " & getRadioVal(7) + " "
                                Else
                                    If CboValue7.Text Is Nothing Or CboValue7.Text Is Nothing Or Len(CboValue7.Text) = 0 Then
                                        strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField7.Text), CboValue7.Text, CboFilter7.Text) + " " & getRadioVal(7) + " "
                                    Else
                                        MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        CboValue7.Text = Nothing
                                        CboValue7.Focus()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                If CboValue7.Visible = False Then
                                    ' With the value box hidden, the row is accepted even if its
                                    ' text still holds an old entry, because that text is not
                                    ' read.
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField7.Text), CboFilter7.Text, Today()) & " " & getRadioVal(7) + " "
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue7.Text = Nothing
                                    CboValue7.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField7.Text.Contains(" (S)") Then
                            strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField7.Text), Me.CboValue7.Text, CboFilter7.Text) + " " & getRadioVal(7) + " "
                        End If
                    End If

                ' Row 8. Its Exit Sub branches abandon the text from rows 1 to 7 as well.
                Case 8
                    If CboFilter8.Text <> Nothing Then
                        If CboField8.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue8.Text) Then
                                ' The joiner is separated by single spaces on both sides. The
                                ' trims after the loop depend on that trailing space.
                                strCriteria = strCriteria & "[" & ReplaceChars(CboField8.Text) + "] " & NumericFilterVal(CboFilter8.Text) & " " & CDbl(CboValue8.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) + " " & getRadioVal(8) + " "
                            Else
                                If CboValue8.Text Is Nothing Or CboValue8.Text Is Nothing Or Len(CboValue8.Text) = 0 Then
                                    strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text) + " " & getRadioVal(8) + " "
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue8.Text = Nothing
                                    CboValue8.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField8.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue8.Text) Then
                                ' IsNumeric, not CDbl, is the only check here, so the accepted
                                ' text is inserted unchanged.
                                strCriteria = strCriteria & ReplaceChars(CboField8.Text) & " " & NumericFilterVal(CboFilter8.Text) + " " & CboValue8.Text + " " & getRadioVal(8) + " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue8.Text = Nothing
                                CboValue8.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField8.Text.Contains(" (D)") Then
                            If CboFilter8.Text.Contains("equals") Or CboFilter8.Text.Contains("does not equals") Or CboFilter8.Text.Contains("less than") Or CboFilter8.Text.Contains("less than or equals") Or CboFilter8.Text.Contains("greater than") Or CboFilter8.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue8.Text) Then
                                    ' The typed string, already accepted by IsDate, is passed
                                    ' rather than a parsed Date.
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField8.Text), CboFilter8.Text, CboValue8.Text) & " " & getRadioVal(8) + " "
                                Else
                                    If CboValue8.Text Is Nothing Or CboValue8.Text Is Nothing Or Len(CboValue8.Text) = 0 Then
                                        strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField8.Text), CboValue8.Text, CboFilter8.Text) + " " & getRadioVal(8) + " "
                                    Else
                                        MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        CboValue8.Text = Nothing
                                        CboValue8.Focus()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                If CboValue8.Visible = False Then
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField8.Text), CboFilter8.Text, Today()) & " " & getRadioVal(8) + " "
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue8.Text = Nothing
                                    CboValue8.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField8.Text.Contains(" (S)") Then
                            ' The field name goes through ReplaceChars before StringFilterVal, as
                            ' in every branch.
                            strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField8.Text), Me.CboValue8.Text, CboFilter8.Text) + " " & getRadioVal(8) + " "
                        End If
                    End If

                ' Row 9 follows the same per-row rules. Its text lands after everything rows 1 to
                ' 8 contributed.
                Case 9
                    If CboFilter9.Text <> Nothing Then
                        If CboField9.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue9.Text) Then
                                ' For example, with the operator mapped to '<', a typed '0.5'
                                ' under a period-decimal culture gives '[<name>] < 0.5 ' followed
                                ' by getRadioVal(9) and a space.
                                strCriteria = strCriteria & "[" & ReplaceChars(CboField9.Text) + "] " & NumericFilterVal(CboFilter9.Text) & " " & CDbl(CboValue9.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) + " " & getRadioVal(9) + " "
                            Else
                                If CboValue9.Text Is Nothing Or CboValue9.Text Is Nothing Or Len(CboValue9.Text) = 0 Then
                                    strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField9.Text), CboValue9.Text, CboFilter9.Text) + " " & getRadioVal(9) + " "
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue9.Text = Nothing
                                    CboValue9.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField9.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue9.Text) Then
                                strCriteria = strCriteria & ReplaceChars(CboField9.Text) & " " & NumericFilterVal(CboFilter9.Text) + " " & CboValue9.Text + " " & getRadioVal(9) + " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue9.Text = Nothing
                                CboValue9.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField9.Text.Contains(" (D)") Then
                            If CboFilter9.Text.Contains("equals") Or CboFilter9.Text.Contains("does not equals") Or CboFilter9.Text.Contains("less than") Or CboFilter9.Text.Contains("less than or equals") Or CboFilter9.Text.Contains("greater than") Or CboFilter9.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue9.Text) Then
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField9.Text), CboFilter9.Text, CboValue9.Text) & " " & getRadioVal(9) + " "
                                Else
                                    If CboValue9.Text Is Nothing Or CboValue9.Text Is Nothing Or Len(CboValue9.Text) = 0 Then
                                        ' An empty date value reaches StringFilterVal only when
                                        ' the operator passed the phrase test. With any other
                                        ' operator, the hidden-box rule applies instead.
                                        strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField9.Text), CboValue9.Text, CboFilter9.Text) + " " & getRadioVal(9) + " "
                                    Else
                                        MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        CboValue9.Text = Nothing
                                        CboValue9.Focus()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                If CboValue9.Visible = False Then
                                    ' The value box being hidden is the row's only acceptance
                                    ' condition on this path.
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField9.Text), CboFilter9.Text, Today()) & " " & getRadioVal(9) + " "
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue9.Text = Nothing
                                    CboValue9.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField9.Text.Contains(" (S)") Then
                            strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField9.Text), Me.CboValue9.Text, CboFilter9.Text) + " " & getRadioVal(9) + " "
                        End If
                    End If

                ' Row 10. Any joiner it writes is followed by row 11's text only if row 11 adds
                ' something.
                Case 10
                    If CboFilter10.Text <> Nothing Then
                        If CboField10.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue10.Text) Then
                                ' CDbl is safe to call here only because IsNumeric has just
                                ' accepted the same text in the same culture.
                                strCriteria = strCriteria & "[" & ReplaceChars(CboField10.Text) + "] " & NumericFilterVal(CboFilter10.Text) & " " & CDbl(CboValue10.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) + " " & getRadioVal(10) + " "
                            Else
                                If CboValue10.Text Is Nothing Or CboValue10.Text Is Nothing Or Len(CboValue10.Text) = 0 Then
                                    strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField10.Text), CboValue10.Text, CboFilter10.Text) + " " & getRadioVal(10) + " "
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue10.Text = Nothing
                                    CboValue10.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField10.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue10.Text) Then
                                ' Unlike row 10's (N) branch, no brackets are placed around the
                                ' field name here.
                                strCriteria = strCriteria & ReplaceChars(CboField10.Text) & " " & NumericFilterVal(CboFilter10.Text) + " " & CboValue10.Text + " " & getRadioVal(10) + " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue10.Text = Nothing
                                CboValue10.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField10.Text.Contains(" (D)") Then
                            If CboFilter10.Text.Contains("equals") Or CboFilter10.Text.Contains("does not equals") Or CboFilter10.Text.Contains("less than") Or CboFilter10.Text.Contains("less than or equals") Or CboFilter10.Text.Contains("greater than") Or CboFilter10.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue10.Text) Then
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField10.Text), CboFilter10.Text, CboValue10.Text) & " " & getRadioVal(10) + " "
                                Else
                                    If CboValue10.Text Is Nothing Or CboValue10.Text Is Nothing Or Len(CboValue10.Text) = 0 Then
                                        strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField10.Text), CboValue10.Text, CboFilter10.Text) + " " & getRadioVal(10) + " "
                                    Else
                                        MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        CboValue10.Text = Nothing
                                        CboValue10.Focus()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                If CboValue10.Visible = False Then
                                    ' DateFilterFieldName receives a Date on this path and a
                                    ' String on the typed-date path.
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField10.Text), CboFilter10.Text, Today()) & " " & getRadioVal(10) + " "
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue10.Text = Nothing
                                    CboValue10.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField10.Text.Contains(" (S)") Then
                            strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField10.Text), Me.CboValue10.Text, CboFilter10.Text) + " " & getRadioVal(10) + " "
                        End If
                    End If

                ' Row 11 is the last row. If it adds text, its getRadioVal(11) joiner is always
                ' the final text before the trims below.
                Case 11
                    If CboFilter11.Text <> Nothing Then
                        If CboField11.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue11.Text) Then
                                ' No further row can follow, so the joiner appended here can only
                                ' be handled by the trims after the loop.
                                strCriteria = strCriteria & "[" & ReplaceChars(CboField11.Text) + "] " & NumericFilterVal(CboFilter11.Text) & " " & CDbl(CboValue11.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture) + " " & getRadioVal(11) + " "
                            Else
                                If CboValue11.Text Is Nothing Or CboValue11.Text Is Nothing Or Len(CboValue11.Text) = 0 Then
                                    strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField11.Text), CboValue11.Text, CboFilter11.Text) + " " & getRadioVal(11) + " "
                                Else
                                    MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue11.Text = Nothing
                                    CboValue11.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField11.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue11.Text) Then
                                strCriteria = strCriteria & ReplaceChars(CboField11.Text) & " " & NumericFilterVal(CboFilter11.Text) + " " & CboValue11.Text + " " & getRadioVal(11) + " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue11.Text = Nothing
                                CboValue11.Focus()
                                Exit Sub
                            End If
                        ElseIf CboField11.Text.Contains(" (D)") Then
                            If CboFilter11.Text.Contains("equals") Or CboFilter11.Text.Contains("does not equals") Or CboFilter11.Text.Contains("less than") Or CboFilter11.Text.Contains("less than or equals") Or CboFilter11.Text.Contains("greater than") Or CboFilter11.Text.Contains("greater than or equals") Then
                                If IsDate(CboValue11.Text) Then
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField11.Text), CboFilter11.Text, CboValue11.Text) & " " & getRadioVal(11) + " "
                                Else
                                    If CboValue11.Text Is Nothing Or CboValue11.Text Is Nothing Or Len(CboValue11.Text) = 0 Then
                                        ' A blank date value is forwarded in the same way as in
                                        ' the earlier rows.
                                        strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField11.Text), CboValue11.Text, CboFilter11.Text) + " " & getRadioVal(11) + " "
                                    Else
                                        MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        CboValue11.Text = Nothing
                                        CboValue11.Focus()
                                        Exit Sub
                                    End If
                                End If
                            Else
                                If CboValue11.Visible = False Then
                                    strCriteria = strCriteria & DateFilterFieldName(ReplaceChars(CboField11.Text), CboFilter11.Text, Today()) & " " & getRadioVal(11) + " "
                                Else
                                    MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    CboValue11.Text = Nothing
                                    CboValue11.Focus()
                                    Exit Sub
                                End If
                            End If
                        ElseIf CboField11.Text.Contains(" (S)") Then
                            ' The trailing getRadioVal(11) text and space appended here are what
                            ' TrimEnd removes first.
                            strCriteria = strCriteria & StringFilterVal(ReplaceChars(CboField11.Text), Me.CboValue11.Text, CboFilter11.Text) + " " & getRadioVal(11) + " "
                        End If
                    End If

            End Select
        Next

        ' strCriteria is Nothing only when no row appended anything. Every append ends in a space,
        ' so once any row contributes, the value is a string.
        If strCriteria IsNot Nothing Then
            ' Removing trailing spaces first exposes the last row's joiner letters for the next
            ' two trims.
            strCriteria = strCriteria.TrimEnd(CChar(" "))
            ' CType("OR", Char()) is the character set {'O','R'}, and TrimEnd removes any trailing
            ' run of those characters, not the word. For example, 'x > 5 OR ' becomes 'x > 5 OR'
            ' after the space trim and 'x > 5 ' here.
            strCriteria = strCriteria.TrimEnd(CType("OR", Char()))
            ' This trim uses the set {'A','N','D'} with no space trim in between. 'x > 5 AND'
            ' passes the OR trim unchanged and becomes 'x > 5 ' here. In both cases one trailing
            ' space is kept, because the space before the joiner belongs to neither set. The
            ' character match is exact, so lower-case letters are not removed.
            strCriteria = strCriteria.TrimEnd(CType("AND", Char()))
            ' This is the only place the handler writes a non-empty result, and it is reached only
            ' when every filled row passed validation.
            gSoAPAnalyticalFilter = strCriteria
        Else
            ' When no row contributed, the global is set to Nothing, so a filter left from an
            ' earlier use is cleared.
            gSoAPAnalyticalFilter = Nothing
        End If
        ' Close is reached only when every row passed validation. A rejected row exits before this
        ' line and the form stays open.
        Me.Close()

    End Sub
End Class

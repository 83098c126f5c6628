' Turns up to eight rows of field, filter and value controls into one filter expression, stores it
' in the shared gSoAPAnalyticalFilter and closes the form. buttonOK_Click walks the rows in order
' and appends a fragment for each row whose filter combo has text. The type tag in the field text
' chooses the fragment's form, and the value is checked first. A failed check shows a message and
' leaves the handler before the shared value is touched, so the form stays open. Each filter
' combo's handler hides its row's value combo for "In between", the case where the date branch
' reads both bounds from a pair of DateTimePickers.
Option Compare Text

Imports SolroTix.GlobalVariable1

Partial Public Class Frm_ExtractCol_Condition
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fragments are joined in row order, and each ends with getRadioVal for its row plus a space;
    ''' the connector left after the last fragment is trimmed off at the end. Every failure clears
    ''' that row's value combo, focuses it and exits, so gSoAPAnalyticalFilter keeps its previous
    ''' value and Me.Close is not reached.
    ''' </summary>
    Private Sub buttonOK_Click(sender As System.Object, e As System.EventArgs) Handles buttonOK.Click

        ' This stays Nothing until a row appends, because & treats Nothing as an empty string and
        ' the first append yields just the fragment. If it is still Nothing after the loop, no row
        ' contributed.
        Dim strConcat As String = Nothing

        ' Only Cases 1 to 8 exist, so iterations 9 to 11 match nothing in the Select and add
        ' nothing.
        For loopIndex = 1 To 11 Step 1

            Select Case loopIndex

                ' For row 1, the first tag found in the field text, tested in the order " (N)", "
                ' (C)", " (D)", " (S)", picks the fragment's shape. A field text with none of
                ' these tags adds nothing, even when a filter is chosen. String.Contains is an
                ' ordinal, case-sensitive check that Option Compare Text does not change.
                Case 1
                    ' Comparing a String to Nothing with <> treats Nothing as "", so a filter
                    ' combo with empty text skips the row entirely, whatever its field and value
                    ' hold.
                    If CboFilter1.Text <> Nothing Then
                        If Me.CboField1.Text.Contains(" (N)") Then
                            ' For N fields, a numeric value gives the bracketed field, the
                            ' operator text from NumericFilterVal and the raw value. For example,
                            ' if ReplaceChars returns Amt and NumericFilterVal returns >, the
                            ' value 100 gives "[Amt] > 100 " followed by getRadioVal(1) and a
                            ' space.
                            If IsNumeric(CboValue1.Text) Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField1.Text) & "]" & " " & NumericFilterVal(Me.CboFilter1.Text) & " " & Me.CboValue1.Text & " " & getRadioVal(1) & " "
                            ElseIf CboValue1.Text Is Nothing Or CboValue1.Text Is Nothing Or Len(CboValue1.Text) = 0 Then
                                strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField1.Text), Me.CboValue1.Text, Me.CboFilter1.Text) & " " & getRadioVal(1) & " "
                            Else
                                ' Any other non-numeric N value stops the whole click here, even
                                ' if earlier rows already produced fragments; those fragments are
                                ' dropped with the local string.
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue1.Text = Nothing
                                CboValue1.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField1.Text.Contains(" (C)") Then
                            ' C fields require a numeric value. The empty string fails IsNumeric,
                            ' so unlike N fields an empty value is rejected here. The field name
                            ' is appended without brackets.
                            If IsNumeric(CboValue1.Text) Then
                                strConcat = strConcat & ReplaceChars(Me.CboField1.Text) & " " & NumericFilterVal(Me.CboFilter1.Text) & " " & Me.CboValue1.Text & " " & getRadioVal(1) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue1.Text = Nothing
                                CboValue1.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField1.Text.Contains(" (D)") Then
                            ' D fields accept only a filter containing "In between", and the value
                            ' combo is not read. The bounds are the Text of DateTimePicker1
                            ' (lower) and DateTimePicker2 (upper), quoted inside CDate calls, so
                            ' their format follows each picker's display format.
                            If Me.CboFilter1.Text.Contains("In between") Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField1.Text) & "]" & " " & "BETWEEN CDate(" & "'" & Me.DateTimePicker1.Text & "'" & ")" & " AND CDATE(" & "'" & Me.DateTimePicker2.Text & "'" & ")" & getRadioVal(1) & " "
                            Else
                                ' Any other filter on a date field is rejected, and like the other
                                ' failures it clears and focuses this row's value combo.
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue1.Text = Nothing
                                CboValue1.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField1.Text.Contains(" (S)") Then
                            ' S fields get no check: any value, including an empty one, goes to
                            ' StringFilterVal along with the field text and filter text.
                            strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField1.Text), Me.CboValue1.Text, Me.CboFilter1.Text) & " " & getRadioVal(1) & " "
                        End If
                    End If

                ' Row 2 follows row 1's rules with CboField2, CboFilter2, CboValue2 and
                ' getRadioVal(2).
                Case 2
                    If CboFilter2.Text <> Nothing Then
                        If Me.CboField2.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue2.Text) Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField2.Text) & "]" & " " & NumericFilterVal(Me.CboFilter2.Text) & " " & Me.CboValue2.Text & " " & getRadioVal(2) & " "
                            ElseIf CboValue2.Text Is Nothing Or CboValue2.Text Is Nothing Or Len(CboValue2.Text) = 0 Then
                                strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField2.Text), Me.CboValue2.Text, Me.CboFilter2.Text) & " " & getRadioVal(2) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue2.Text = Nothing
                                CboValue2.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField2.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue2.Text) Then
                                strConcat = strConcat & ReplaceChars(Me.CboField2.Text) & " " & NumericFilterVal(Me.CboFilter2.Text) & " " & Me.CboValue2.Text & " " & getRadioVal(2) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue2.Text = Nothing
                                CboValue2.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField2.Text.Contains(" (D)") Then
                            ' From row 2 on, the even-numbered picker is the lower bound. Row 2
                            ' uses DateTimePicker4 then DateTimePicker3, and row n uses
                            ' DateTimePicker(2n) then DateTimePicker(2n-1), unlike row 1's order
                            ' of 1 then 2.
                            If Me.CboFilter2.Text.Contains("In between") Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField2.Text) & "]" & " " & "BETWEEN CDate(" & "'" & Me.DateTimePicker4.Text & "'" & ")" & " AND CDATE(" & "'" & Me.DateTimePicker3.Text & "'" & ")" & getRadioVal(2) & " "
                            Else
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue2.Text = Nothing
                                CboValue2.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField2.Text.Contains(" (S)") Then
                            strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField2.Text), Me.CboValue2.Text, Me.CboFilter2.Text) & " " & getRadioVal(2) & " "
                        End If
                    End If

                ' Row 3 follows the same rules; its date bounds come from DateTimePicker6 (lower)
                ' and DateTimePicker5 (upper).
                Case 3
                    If CboFilter3.Text <> Nothing Then
                        If Me.CboField3.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue3.Text) Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField3.Text) & "]" & " " & NumericFilterVal(Me.CboFilter3.Text) & " " & Me.CboValue3.Text & " " & getRadioVal(3) & " "
                            ElseIf CboValue3.Text Is Nothing Or CboValue3.Text Is Nothing Or Len(CboValue3.Text) = 0 Then
                                strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField3.Text), Me.CboValue3.Text, Me.CboFilter3.Text) & " " & getRadioVal(3) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue3.Text = Nothing
                                CboValue3.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField3.Text.Contains(" (C)") Then
                            ' An empty value fails IsNumeric here too, so a C field in row 3 needs
                            ' a number.
                            If IsNumeric(CboValue3.Text) Then
                                strConcat = strConcat & ReplaceChars(Me.CboField3.Text) & " " & NumericFilterVal(Me.CboFilter3.Text) & " " & Me.CboValue3.Text & " " & getRadioVal(3) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue3.Text = Nothing
                                CboValue3.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField3.Text.Contains(" (D)") Then
                            If Me.CboFilter3.Text.Contains("In between") Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField3.Text) & "]" & " " & "BETWEEN CDate(" & "'" & Me.DateTimePicker6.Text & "'" & ")" & " AND CDATE(" & "'" & Me.DateTimePicker5.Text & "'" & ")" & getRadioVal(3) & " "
                            Else
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue3.Text = Nothing
                                CboValue3.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField3.Text.Contains(" (S)") Then
                            strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField3.Text), Me.CboValue3.Text, Me.CboFilter3.Text) & " " & getRadioVal(3) & " "
                        End If
                    End If

                ' Row 4 follows the same rules; its date bounds come from DateTimePicker8 (lower)
                ' and DateTimePicker7 (upper).
                Case 4
                    If CboFilter4.Text <> Nothing Then
                        If Me.CboField4.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue4.Text) Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField4.Text) & "]" & " " & NumericFilterVal(Me.CboFilter4.Text) & " " & Me.CboValue4.Text & " " & getRadioVal(4) & " "
                            ElseIf CboValue4.Text Is Nothing Or CboValue4.Text Is Nothing Or Len(CboValue4.Text) = 0 Then
                                strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField4.Text), Me.CboValue4.Text, Me.CboFilter4.Text) & " " & getRadioVal(4) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue4.Text = Nothing
                                CboValue4.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField4.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue4.Text) Then
                                strConcat = strConcat & ReplaceChars(Me.CboField4.Text) & " " & NumericFilterVal(Me.CboFilter4.Text) & " " & Me.CboValue4.Text & " " & getRadioVal(4) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue4.Text = Nothing
                                CboValue4.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField4.Text.Contains(" (D)") Then
                            If Me.CboFilter4.Text.Contains("In between") Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField4.Text) & "]" & " " & "BETWEEN CDate(" & "'" & Me.DateTimePicker8.Text & "'" & ")" & " AND CDATE(" & "'" & Me.DateTimePicker7.Text & "'" & ")" & getRadioVal(4) & " "
                            Else
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue4.Text = Nothing
                                CboValue4.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField4.Text.Contains(" (S)") Then
                            strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField4.Text), Me.CboValue4.Text, Me.CboFilter4.Text) & " " & getRadioVal(4) & " "
                        End If
                    End If

                ' Row 5 follows the same rules; its date bounds come from DateTimePicker10 (lower)
                ' and DateTimePicker9 (upper).
                Case 5
                    If CboFilter5.Text <> Nothing Then
                        If Me.CboField5.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue5.Text) Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField5.Text) & "]" & " " & NumericFilterVal(Me.CboFilter5.Text) & " " & Me.CboValue5.Text & " " & getRadioVal(5) & " "
                            ElseIf CboValue5.Text Is Nothing Or CboValue5.Text Is Nothing Or Len(CboValue5.Text) = 0 Then
                                strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField5.Text), Me.CboValue5.Text, Me.CboFilter5.Text) & " " & getRadioVal(5) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue5.Text = Nothing
                                CboValue5.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField5.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue5.Text) Then
                                strConcat = strConcat & ReplaceChars(Me.CboField5.Text) & " " & NumericFilterVal(Me.CboFilter5.Text) & " " & Me.CboValue5.Text & " " & getRadioVal(5) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue5.Text = Nothing
                                CboValue5.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField5.Text.Contains(" (D)") Then
                            If Me.CboFilter5.Text.Contains("In between") Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField5.Text) & "]" & " " & "BETWEEN CDate(" & "'" & Me.DateTimePicker10.Text & "'" & ")" & " AND CDATE(" & "'" & Me.DateTimePicker9.Text & "'" & ")" & getRadioVal(5) & " "
                            Else
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue5.Text = Nothing
                                CboValue5.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField5.Text.Contains(" (S)") Then
                            strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField5.Text), Me.CboValue5.Text, Me.CboFilter5.Text) & " " & getRadioVal(5) & " "
                        End If
                    End If

                ' Row 6 follows the same rules; its date bounds come from DateTimePicker12 (lower)
                ' and DateTimePicker11 (upper).
                Case 6
                    If CboFilter6.Text <> Nothing Then
                        If Me.CboField6.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue6.Text) Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField6.Text) & "]" & " " & NumericFilterVal(Me.CboFilter6.Text) & " " & Me.CboValue6.Text & " " & getRadioVal(6) & " "
                            ElseIf CboValue6.Text Is Nothing Or CboValue6.Text Is Nothing Or Len(CboValue6.Text) = 0 Then
                                strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField6.Text), Me.CboValue6.Text, Me.CboFilter6.Text) & " " & getRadioVal(6) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue6.Text = Nothing
                                CboValue6.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField6.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue6.Text) Then
                                strConcat = strConcat & ReplaceChars(Me.CboField6.Text) & " " & NumericFilterVal(Me.CboFilter6.Text) & " " & Me.CboValue6.Text & " " & getRadioVal(6) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue6.Text = Nothing
                                CboValue6.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField6.Text.Contains(" (D)") Then
                            If Me.CboFilter6.Text.Contains("In between") Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField6.Text) & "]" & " " & "BETWEEN CDate(" & "'" & Me.DateTimePicker12.Text & "'" & ")" & " AND CDATE(" & "'" & Me.DateTimePicker11.Text & "'" & ")" & getRadioVal(6) & " "
                            Else
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue6.Text = Nothing
                                CboValue6.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField6.Text.Contains(" (S)") Then
                            strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField6.Text), Me.CboValue6.Text, Me.CboFilter6.Text) & " " & getRadioVal(6) & " "
                        End If
                    End If

                ' Row 7 follows the same rules; its date bounds come from DateTimePicker14 (lower)
                ' and DateTimePicker13 (upper).
                Case 7
                    If CboFilter7.Text <> Nothing Then
                        If Me.CboField7.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue7.Text) Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField7.Text) & "]" & " " & NumericFilterVal(Me.CboFilter7.Text) & " " & Me.CboValue7.Text & " " & getRadioVal(7) & " "
                            ElseIf CboValue7.Text Is Nothing Or CboValue7.Text Is Nothing Or Len(CboValue7.Text) = 0 Then
                                strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField7.Text), Me.CboValue7.Text, Me.CboFilter7.Text) & " " & getRadioVal(7) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue7.Text = Nothing
                                CboValue7.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField7.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue7.Text) Then
                                strConcat = strConcat & ReplaceChars(Me.CboField7.Text) & " " & NumericFilterVal(Me.CboFilter7.Text) & " " & Me.CboValue7.Text & " " & getRadioVal(7) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue7.Text = Nothing
                                CboValue7.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField7.Text.Contains(" (D)") Then
                            If Me.CboFilter7.Text.Contains("In between") Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField7.Text) & "]" & " " & "BETWEEN CDate(" & "'" & Me.DateTimePicker14.Text & "'" & ")" & " AND CDATE(" & "'" & Me.DateTimePicker13.Text & "'" & ")" & getRadioVal(7) & " "
                            Else
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue7.Text = Nothing
                                CboValue7.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField7.Text.Contains(" (S)") Then
                            strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField7.Text), Me.CboValue7.Text, Me.CboFilter7.Text) & " " & getRadioVal(7) & " "
                        End If
                    End If

                ' Row 8 is the last row with a Case; its date bounds come from DateTimePicker16
                ' (lower) and DateTimePicker15 (upper).
                Case 8
                    If CboFilter8.Text <> Nothing Then
                        If Me.CboField8.Text.Contains(" (N)") Then
                            If IsNumeric(CboValue8.Text) Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField8.Text) & "]" & " " & NumericFilterVal(Me.CboFilter8.Text) & " " & Me.CboValue8.Text & " " & getRadioVal(8) & " "
                            ElseIf CboValue8.Text Is Nothing Or CboValue8.Text Is Nothing Or Len(CboValue8.Text) = 0 Then
                                strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField8.Text), Me.CboValue8.Text, Me.CboFilter8.Text) & " " & getRadioVal(8) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue8.Text = Nothing
                                CboValue8.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField8.Text.Contains(" (C)") Then
                            If IsNumeric(CboValue8.Text) Then
                                strConcat = strConcat & ReplaceChars(Me.CboField8.Text) & " " & NumericFilterVal(Me.CboFilter8.Text) & " " & Me.CboValue8.Text & " " & getRadioVal(8) & " "
                            Else
                                MessageBox.Show("Please enter numeric values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue8.Text = Nothing
                                CboValue8.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField8.Text.Contains(" (D)") Then
                            If Me.CboFilter8.Text.Contains("In between") Then
                                strConcat = strConcat & "[" & ReplaceChars(Me.CboField8.Text) & "]" & " " & "BETWEEN CDate(" & "'" & Me.DateTimePicker16.Text & "'" & ")" & " AND CDATE(" & "'" & Me.DateTimePicker15.Text & "'" & ")" & getRadioVal(8) & " "
                            Else
                                MessageBox.Show("Please enter date values", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                CboValue8.Text = Nothing
                                CboValue8.Focus()
                                Exit Sub
                            End If
                        ElseIf Me.CboField8.Text.Contains(" (S)") Then
                            ' Whatever row contributes last, its trailing getRadioVal text and
                            ' space are what the trims below remove.
                            strConcat = strConcat & StringFilterVal(ReplaceChars(Me.CboField8.Text), Me.CboValue8.Text, Me.CboFilter8.Text) & " " & getRadioVal(8) & " "
                        End If
                    End If

            End Select

        Next

        ' The trim order matters: spaces go first to expose the last connector, then the
        ' characters O and R, then A, N and D. TrimEnd removes any trailing run of the listed
        ' characters, not whole words, and is case-sensitive. For example, "[Amt] > 100 AND "
        ' becomes "[Amt] > 100 AND". The O/R trim leaves it unchanged because it ends in D, and
        ' the A/N/D trim then gives "[Amt] > 100 ", keeping one trailing space.
        If strConcat IsNot Nothing Then
            strConcat = strConcat.TrimEnd(" "c)
            strConcat = strConcat.TrimEnd("O"c, "R"c)
            strConcat = strConcat.TrimEnd("A"c, "N"c, "D"c)

            ' The result is handed back through the shared gSoAPAnalyticalFilter from
            ' GlobalVariable1, not a return value. It is written only after every row passed its
            ' checks.
            gSoAPAnalyticalFilter = strConcat

        Else
            ' No row contributed, so any earlier filter held in the shared variable is cleared.
            gSoAPAnalyticalFilter = Nothing
        End If

        ' The form closes only on this path; every failure exits earlier and leaves the form open
        ' for correction.
        Me.Close()

    End Sub

    ''' <summary>
    ''' This handler is wired to CboFilter1. Sender is therefore the filter combo
    ''' box, and val is the chosen filter's text. The value combo is hidden when that text equals "In
    ''' between", compared case-insensitively under Option Compare Text.
    ''' </summary>
    Private Sub CboFilter1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboFilter1.SelectedIndexChanged

        Dim ctl As String = sender.name
        ' sender is typed Object, so .text is resolved by late binding at run time, which compiles
        ' only with Option Strict Off.
        Dim val As String = sender.text

        ' This is whole-string equality. The date branch of buttonOK_Click instead tests
        ' Contains("In between"), an ordinal, case-sensitive substring check, and the two agree
        ' for the exact item text.
        If val = "In between" Then

            ' Hiding changes only visibility: CboValue1 keeps its Text. For a date field,
            ' buttonOK_Click reads DateTimePicker1 and DateTimePicker2 instead, while N, C and S
            ' branches still read CboValue1's Text.
            CboValue1.Visible = False

        Else

            ' Any other selected text shows the value combo again, so switching away from "In
            ' between" restores the value entry.
            CboValue1.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' This follows the same rule for row 2. It is wired to CboFilter2 and hides or shows CboValue2.
    ''' </summary>
    Private Sub Cbofilter2_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboFilter2.SelectedIndexChanged

        Dim ctl As String = sender.name
        Dim val As String = sender.text

        If val = "In between" Then

            ' For a date field in row 2, buttonOK_Click reads the bounds from DateTimePicker4 and
            ' DateTimePicker3, not from CboValue2.
            CboValue2.Visible = False

        Else

            CboValue2.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' This follows the same rule for row 3. It is wired to CboFilter3 and hides or shows CboValue3.
    ''' </summary>
    Private Sub Cbofilter3_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboFilter3.SelectedIndexChanged

        Dim ctl As String = sender.name
        Dim val As String = sender.text

        If val = "In between" Then

            ' For a date field in row 3, the bounds come from DateTimePicker6 and DateTimePicker5.
            CboValue3.Visible = False

        Else

            CboValue3.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' This follows the same rule for row 4. It is wired to CboFilter4 and hides or shows CboValue4.
    ''' </summary>
    Private Sub Cbofilter4_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboFilter4.SelectedIndexChanged

        Dim ctl As String = sender.name
        Dim val As String = sender.text

        If val = "In between" Then

            ' For a date field in row 4, the bounds come from DateTimePicker8 and DateTimePicker7.
            CboValue4.Visible = False

        Else

            CboValue4.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' This follows the same rule for row 5. It is wired to CboFilter5 and hides or shows CboValue5.
    ''' </summary>
    Private Sub Cbofilter5_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboFilter5.SelectedIndexChanged

        Dim ctl As String = sender.name
        Dim val As String = sender.text

        If val = "In between" Then

            ' For a date field in row 5, the bounds come from DateTimePicker10 and
            ' DateTimePicker9.
            CboValue5.Visible = False

        Else

            CboValue5.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' This follows the same rule for row 6. It is wired to CboFilter6 and hides or shows CboValue6.
    ''' </summary>
    Private Sub Cbofilter6_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboFilter6.SelectedIndexChanged

        Dim ctl As String = sender.name
        Dim val As String = sender.text

        If val = "In between" Then

            ' For a date field in row 6, the bounds come from DateTimePicker12 and
            ' DateTimePicker11.
            CboValue6.Visible = False

        Else

            CboValue6.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' This follows the same rule for row 7. It is wired to CboFilter7 and hides or shows CboValue7.
    ''' </summary>
    Private Sub Cbofilter7_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboFilter7.SelectedIndexChanged

        Dim ctl As String = sender.name
        Dim val As String = sender.text

        If val = "In between" Then

            ' For a date field in row 7, the bounds come from DateTimePicker14 and
            ' DateTimePicker13.
            CboValue7.Visible = False

        Else

            CboValue7.Visible = True

        End If

    End Sub

    ''' <summary>
    ''' This follows the same rule for row 8. It is wired to CboFilter8 and hides or shows CboValue8.
    ''' </summary>
    Private Sub Cbofilter8_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CboFilter8.SelectedIndexChanged

        Dim ctl As String = sender.name
        Dim val As String = sender.text

        If val = "In between" Then

            ' For a date field in row 8, the bounds come from DateTimePicker16 and
            ' DateTimePicker15.
            CboValue8.Visible = False

        Else

            ' The value combo is shown again for any other filter text, and its earlier Text is
            ' still there.
            CboValue8.Visible = True

        End If

    End Sub

End Class

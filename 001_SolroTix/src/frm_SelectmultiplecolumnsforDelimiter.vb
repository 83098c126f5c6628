' Collects up to eight column names taken from gCFOrderFields, each with one or two delimiters,
' and hands the result to the rest of the add-in through GlobalVariable1. Load fills the eight
' column combos with a placeholder followed by the field names, then clears any filter on the
' active sheet. The delimiter combos enable their Others text boxes, and rb_one and rb_two switch
' the grp_delim groups off or on. On OK, btn_ok_Click checks every chosen row, turns each
' delimiter choice into a string with getDelim, merges rows naming the same column through
' FindFirst, and stores the list and the two-delimiter flag before closing. Option Compare Text
' makes every string = test here case-insensitive, so "others" matches "Others"; FindFirst's
' StartsWith passes an ordinal comparison and is unaffected.
Option Compare Text

Public Class frm_SelectmultiplecolumnsforDelimiter

    ''' <summary>
    ''' Puts the placeholder at index 0 of every column combo before any field name. This is what
    ''' lets btn_ok_Click treat SelectedIndex &gt; 0 as a real column, and treat 0 or -1 as an
    ''' unused row.
    ''' </summary>
    Private Sub frm_SelectmultiplecolumnsforDelimiter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        cb_Col1.Items.Add("--Please select Column Name--")
        cb_col2.Items.Add("--Please select Column Name--")
        cb_Col3.Items.Add("--Please select Column Name--")
        cb_Col4.Items.Add("--Please select Column Name--")
        cb_Col5.Items.Add("--Please select Column Name--")
        cb_Col6.Items.Add("--Please select Column Name--")
        cb_Col7.Items.Add("--Please select Column Name--")
        cb_Col8.Items.Add("--Please select Column Name--")


        Try

            ' The same names go into all eight combos in the same order, so a given field sits at
            ' the same index in each, one past its position in gCFOrderFields. If reading the list
            ' throws, the Catch below swallows it and the combos keep whatever was added up to
            ' that point, possibly only the placeholder.
            For i As Integer = 0 To GlobalVariable1.gCFOrderFields.Count - 1
                ' Items are added as strings, so SelectedItem.ToString in btn_ok_Click gives back
                ' the field name exactly as listed here.
                cb_Col1.Items.Add(GlobalVariable1.gCFOrderFields.Item(i).ToString)
                cb_col2.Items.Add(GlobalVariable1.gCFOrderFields.Item(i).ToString)
                cb_Col3.Items.Add(GlobalVariable1.gCFOrderFields.Item(i).ToString)
                cb_Col4.Items.Add(GlobalVariable1.gCFOrderFields.Item(i).ToString)
                cb_Col5.Items.Add(GlobalVariable1.gCFOrderFields.Item(i).ToString)
                cb_Col6.Items.Add(GlobalVariable1.gCFOrderFields.Item(i).ToString)
                cb_Col7.Items.Add(GlobalVariable1.gCFOrderFields.Item(i).ToString)
                cb_Col8.Items.Add(GlobalVariable1.gCFOrderFields.Item(i).ToString)

            Next

        Catch ex As Exception

        End Try

        Try
            ' ShowAllData removes the filtering on the active sheet so all its rows are visible.
            ' Excel raises an error when the sheet has no filter applied, and the empty Catch lets
            ' the form open anyway.
            Globals.ThisAddIn.Application.ActiveSheet.ShowAllData()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Only the Others entry enables row 1's free-text box; any other choice disables the box
    ''' without clearing it. getDelim reads the box only when Others is selected, so text left in a
    ''' disabled box is ignored. The same pattern repeats for every first and second delimiter combo
    ''' below.
    ''' </summary>
    Private Sub cbo_SplitValue1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValue1.SelectedIndexChanged
        ' SelectedItem is an Object, so this = is late-bound; with no selection it compares
        ' Nothing with "Others", which is False and leaves the box disabled.
        If cbo_SplitValue1.SelectedItem = "Others" Then
            tb_SplitValue1.Enabled = True
        Else
            tb_SplitValue1.Enabled = False
        End If
    End Sub

    Private Sub cbo_SplitValue2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValue2.SelectedIndexChanged
        If cbo_SplitValue2.SelectedItem = "Others" Then
            tb_SplitValue2.Enabled = True
        Else
            tb_SplitValue2.Enabled = False
        End If
    End Sub

    Private Sub cbo_SplitValue3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValue3.SelectedIndexChanged
        If cbo_SplitValue3.SelectedItem = "Others" Then
            tb_SplitValue3.Enabled = True
        Else
            tb_SplitValue3.Enabled = False
        End If
    End Sub

    Private Sub cbo_SplitValue4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValue4.SelectedIndexChanged
        If cbo_SplitValue4.SelectedItem = "Others" Then
            tb_SplitValue4.Enabled = True
        Else
            tb_SplitValue4.Enabled = False
        End If
    End Sub

    Private Sub cbo_SplitValue5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValue5.SelectedIndexChanged
        If cbo_SplitValue5.SelectedItem = "Others" Then
            tb_SplitValue5.Enabled = True
        Else
            tb_SplitValue5.Enabled = False
        End If
    End Sub

    Private Sub cbo_SplitValue6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValue6.SelectedIndexChanged
        If cbo_SplitValue6.SelectedItem = "Others" Then
            tb_SplitValue6.Enabled = True
        Else
            tb_SplitValue6.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rows 7 and 8 use the names cb_SplitValue7 and cb_SplitValue8 rather than the cbo_ prefix of
    ''' rows 1 to 6; the validation and getDelim calls in btn_ok_Click use these same names, so an
    ''' edit must keep them in step.
    ''' </summary>
    Private Sub cb_SplitValue7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_SplitValue7.SelectedIndexChanged
        If cb_SplitValue7.SelectedItem = "Others" Then
            tb_SplitValue7.Enabled = True
        Else
            tb_SplitValue7.Enabled = False
        End If
    End Sub

    Private Sub cb_SplitValue8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cb_SplitValue8.SelectedIndexChanged
        If cb_SplitValue8.SelectedItem = "Others" Then
            tb_SplitValue8.Enabled = True
        Else
            tb_SplitValue8.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The T combos hold each row's second delimiter. Their text boxes follow the same Others rule,
    ''' and btn_ok_Click reads them only when rb_two is checked at OK time.
    ''' </summary>
    Private Sub cbo_SplitValueT1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValueT1.SelectedIndexChanged
        If cbo_SplitValueT1.SelectedItem = "Others" Then
            tb_SplitValueT1.Enabled = True
        Else
            tb_SplitValueT1.Enabled = False
        End If
    End Sub

    Private Sub cbo_SplitValueT2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValueT2.SelectedIndexChanged
        If cbo_SplitValueT2.SelectedItem = "Others" Then
            tb_SplitValueT2.Enabled = True
        Else
            tb_SplitValueT2.Enabled = False
        End If
    End Sub

    Private Sub cbo_SplitValueT3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValueT3.SelectedIndexChanged
        If cbo_SplitValueT3.SelectedItem = "Others" Then
            tb_SplitValueT3.Enabled = True
        Else
            tb_SplitValueT3.Enabled = False
        End If
    End Sub

    Private Sub cbo_SplitValueT4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValueT4.SelectedIndexChanged
        If cbo_SplitValueT4.SelectedItem = "Others" Then
            tb_SplitValueT4.Enabled = True
        Else
            tb_SplitValueT4.Enabled = False
        End If
    End Sub

    Private Sub cbo_SplitValueT5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValueT5.SelectedIndexChanged
        If cbo_SplitValueT5.SelectedItem = "Others" Then
            tb_SplitValueT5.Enabled = True
        Else
            tb_SplitValueT5.Enabled = False
        End If
    End Sub

    Private Sub cbo_SplitValueT6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValueT6.SelectedIndexChanged
        If cbo_SplitValueT6.SelectedItem = "Others" Then
            tb_SplitValueT6.Enabled = True
        Else
            tb_SplitValueT6.Enabled = False
        End If
    End Sub

    Private Sub cbo_SplitValueT7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValueT7.SelectedIndexChanged
        If cbo_SplitValueT7.SelectedItem = "Others" Then
            tb_SplitValueT7.Enabled = True
        Else
            tb_SplitValueT7.Enabled = False
        End If
    End Sub

    Private Sub cbo_SplitValueT8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbo_SplitValueT8.SelectedIndexChanged
        If cbo_SplitValueT8.SelectedItem = "Others" Then
            tb_SplitValueT8.Enabled = True
        Else
            tb_SplitValueT8.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Acts only when rb_one becomes checked, disabling all eight grp_delim groups. The matching
    ''' enable is done in rb_two_CheckedChanged, so neither handler does anything when its own
    ''' button is unchecked.
    ''' </summary>
    Private Sub rb_one_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_one.CheckedChanged
        If rb_one.Checked = True Then
            grp_delim1.Enabled = False
            grp_Delim2.Enabled = False
            grp_Delim3.Enabled = False
            grp_Delim4.Enabled = False
            grp_Delim5.Enabled = False
            grp_Delim6.Enabled = False
            grp_Delim7.Enabled = False
            grp_Delim8.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' Enables the eight groups when rb_two becomes checked. btn_ok_Click decides whether to add
    ''' second delimiters from rb_two.Checked itself, not from the groups' Enabled state.
    ''' </summary>
    Private Sub rb_two_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_two.CheckedChanged
        If rb_two.Checked = True Then
            grp_delim1.Enabled = True
            grp_Delim2.Enabled = True
            grp_Delim3.Enabled = True
            grp_Delim4.Enabled = True
            grp_Delim5.Enabled = True
            grp_Delim6.Enabled = True
            grp_Delim7.Enabled = True
            grp_Delim8.Enabled = True

        End If
    End Sub
    ''' <summary>
    ''' Maps a delimiter combo's caption to the delimiter itself. With Option Compare Text the
    ''' caption tests ignore case. cb.SelectedItem must not be Nothing, because ToString on it
    ''' throws; the callers that read second delimiters catch this and use an empty string. Example:
    ''' Others with "|" in the box returns "|", and Others with "," returns "Comma".
    ''' </summary>
    Protected Function getDelim(ByVal cb As ComboBox, ByVal tb As TextBox) As String
        Dim delim As String
        ' Starts empty so that a caption matching none of the branches returns the empty string
        ' rather than Nothing.
        delim = ""

        If cb.SelectedItem.ToString = "Semi colon(;)" Then
            delim = ";"
        ElseIf cb.SelectedItem.ToString = "Colon(:)" Then
            delim = ":"
        ElseIf cb.SelectedItem.ToString = "Comma(,)" Then
            ' A comma is returned as the word "Comma" because each entry joins its fields with
            ' ","; a literal comma could not be told apart from those separators. A single comma
            ' typed under Others is returned the same way; other text is passed on as entered.
            delim = "Comma"
        ElseIf cb.SelectedItem.ToString = "Space" Then
            ' Returns one space character, so an entry built with it looks like "Qty, " with the
            ' space as its last field.
            delim = " "
        ElseIf cb.SelectedItem.ToString = "Back Slash(\)" Then
            ' VB string literals have no escape sequences, so "\" is a single backslash character.
            delim = "\"
        ElseIf cb.SelectedItem.ToString = "Slash(/)" Then
            delim = "/"
        ElseIf cb.SelectedItem.ToString = "Hyphen(-)" Then
            delim = "-"
        ElseIf cb.SelectedItem.ToString = "@" Then
            delim = "@"
        ElseIf cb.SelectedItem.ToString = "Others" Then
            ' Others text is taken as typed, with no trimming, so " ; " or a multi-character
            ' string is returned whole. An empty box returns the empty string, although
            ' btn_ok_Click rejects an empty box for a first delimiter before calling here.
            delim = tb.Text.ToString
            If delim = "," Then delim = "Comma"
        End If

        Return delim

    End Function
    ''' <summary>
    ''' Returns the index of the first entry whose column field is SearchString, or -1 when none
    ''' does. The test is an ordinal, case-sensitive match of SearchString followed by a comma at
    ''' the start of the entry, so "Name" does not match an entry "FullName,;". With no match the loop leaves index
    ''' equal to Count, which maps to -1. An empty list runs For 0 To -1, leaves index 0 with Count
    ''' 0, and also gives -1.
    ''' </summary>
    Public Function FindFirst(ByVal SearchString As String, ByVal StringList As List(Of String)) As Integer
        Dim index As Integer

        For index = 0 To StringList.Count - 1
            If StringList(index).StartsWith(SearchString & ",", StringComparison.Ordinal) Then
                Exit For
            End If
        Next

        Return If(index < StringList.Count, index, -1)

    End Function

    ''' <summary>
    ''' Validates the rows, rebuilds the column list and publishes it. The shared list is cleared
    ''' and TwoSelected reset before validation. If a row then fails its check and the Sub exits,
    ''' GlobalVariable1 holds an empty list and False rather than the previous result, and the form
    ''' stays open for correction.
    ''' </summary>
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ok.Click

        GlobalVariable1.multiColList.Clear()
        GlobalVariable1.TwoSelected = False

        ' A new local list is built here and assigned to GlobalVariable1.multiColList only after
        ' all eight rows are processed, so the shared reference is replaced rather than filled in
        ' place.
        Dim multiColList As List(Of String) = New List(Of String)

        ' Both values are reused across rows. delimiter is reassigned at the start of each row,
        ' and delimiter2 is reassigned before each use in two-delimiter mode, so no row picks up a
        ' value from an earlier one.
        Dim delimiter As String = Nothing
        Dim delimiter2 As String = Nothing


        ' SelectedIndex is compared with 0, so a combo with no selection or with the
        ' "--Please select Column Name--" entry skips its row. Every row is checked before
        ' anything is built. Checking stops at the first row
        ' that lacks its first delimiter or its Others text.
        If cb_Col1.SelectedIndex > 0 Then
            ' This late-bound test is True when nothing is selected. Only the first delimiter is
            ' checked; a missing second delimiter is not rejected here and later becomes an empty
            ' field.
            If cbo_SplitValue1.SelectedItem = Nothing Then
                ' SetError shows the message beside the combo, and the Sub leaves before any row
                ' is built, so no partial list is produced.
                ErrorProvider1.SetError(cbo_SplitValue1, "Please select the delimiter")
                Exit Sub
            ElseIf cbo_SplitValue1.SelectedItem = "Others" Then
                ' A String compared with Nothing is True for an empty box too, since VB treats
                ' Nothing as an empty string here; text made only of spaces passes.
                If tb_SplitValue1.Text = Nothing Then
                    ErrorProvider1.SetError(tb_SplitValue1, "Please enter the delimiter")
                    Exit Sub
                End If
            End If
        End If
        If cb_col2.SelectedIndex > 0 Then
            If cbo_SplitValue2.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cbo_SplitValue2, "Please select the delimiter")
                Exit Sub
            ElseIf cbo_SplitValue2.SelectedItem = "Others" Then
                If tb_SplitValue2.Text = Nothing Then
                    ErrorProvider1.SetError(tb_SplitValue2, "Please enter the delimiter")
                    Exit Sub
                End If
            End If
        End If
        If cb_Col3.SelectedIndex > 0 Then
            If cbo_SplitValue3.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cbo_SplitValue3, "Please select the delimiter")
                Exit Sub
            ElseIf cbo_SplitValue3.SelectedItem = "Others" Then
                If tb_SplitValue3.Text = Nothing Then
                    ErrorProvider1.SetError(tb_SplitValue3, "Please enter the delimiter")
                    Exit Sub
                End If
            End If


        End If
        If cb_Col4.SelectedIndex > 0 Then
            If cbo_SplitValue4.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cbo_SplitValue4, "Please select the delimiter")
                Exit Sub
            ElseIf cbo_SplitValue4.SelectedItem = "Others" Then
                If tb_SplitValue4.Text = Nothing Then
                    ErrorProvider1.SetError(tb_SplitValue4, "Please enter the delimiter")
                    Exit Sub
                End If
            End If


        End If
        If cb_Col5.SelectedIndex > 0 Then
            If cbo_SplitValue5.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cbo_SplitValue5, "Please select the delimiter")
                Exit Sub
            ElseIf cbo_SplitValue5.SelectedItem = "Others" Then
                If tb_SplitValue5.Text = Nothing Then
                    ErrorProvider1.SetError(tb_SplitValue5, "Please enter the delimiter")
                    Exit Sub
                End If
            End If


        End If
        If cb_Col6.SelectedIndex > 0 Then
            If cbo_SplitValue6.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cbo_SplitValue6, "Please select the delimiter")
                Exit Sub
            ElseIf cbo_SplitValue6.SelectedItem = "Others" Then
                If tb_SplitValue6.Text = Nothing Then
                    ErrorProvider1.SetError(tb_SplitValue6, "Please enter the delimiter")
                    Exit Sub
                End If
            End If


        End If
        If cb_Col7.SelectedIndex > 0 Then
            If cb_SplitValue7.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SplitValue7, "Please select the delimiter")
                Exit Sub
            ElseIf cb_SplitValue7.SelectedItem = "Others" Then
                If tb_SplitValue7.Text = Nothing Then
                    ErrorProvider1.SetError(tb_SplitValue7, "Please enter the delimiter")
                    Exit Sub
                End If
            End If


        End If
        If cb_Col8.SelectedIndex > 0 Then
            If cb_SplitValue8.SelectedItem = Nothing Then
                ErrorProvider1.SetError(cb_SplitValue8, "Please select the delimiter")
                Exit Sub
            ElseIf cb_SplitValue8.SelectedItem = "Others" Then
                If tb_SplitValue8.Text = Nothing Then
                    ErrorProvider1.SetError(tb_SplitValue8, "Please enter the delimiter")
                    Exit Sub
                End If
            End If

        End If


        ' add the columns from the combo to a string
        Try
            ' Each pass handles one row through the If i = n block that matches its number.
            ' Entries are therefore added in row order 1 to 8, and a column's entry stays where
            ' that column first appeared.
            For i As Integer = 1 To 8
                ' The per-row Try means an exception abandons only the rest of that row. Later
                ' rows are still processed, and the list keeps whatever was already added.
                Try
                    If i = 1 Then
                        If cb_Col1.SelectedIndex > 0 Then
                            ' Validation has already made sure this row has a delimiter selected.
                            ' A caption that getDelim does not know still gives an empty delimiter
                            ' and an entry such as "Col,".
                            delimiter = getDelim(cbo_SplitValue1, tb_SplitValue1)

                            Dim index As Integer

                            Try
                                ' A column chosen in more than one row is found again here,
                                ' because FindFirst matches the name followed by a comma at the
                                ' start of an entry.
                                index = FindFirst(cb_Col1.SelectedItem.ToString, multiColList)
                            Catch ex As Exception

                            End Try

                            ' A column already in the list gets this row's delimiter appended to
                            ' its existing entry instead of a second entry. Example with rb_one:
                            ' row 1 Date with Slash gives "Date,/", and row 3 Date with Hyphen
                            ' then turns it into "Date,/,-".
                            If index >= 0 Then
                                Dim splitCol As String
                                splitCol = multiColList(index).ToString
                                If rb_two.Checked = True Then
                                    Try
                                        ' When the T combo has no selection, getDelim throws on
                                        ' ToString and the Catch stores an empty string. The entry
                                        ' still gets its separator plus an empty field, e.g.
                                        ' "Date,;,".
                                        delimiter2 = getDelim(cbo_SplitValueT1, tb_SplitValueT1)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try

                                    ' In two-delimiter mode each row adds a pair, so an entry
                                    ' reads as the name followed by pairs. Example: row 1 Date
                                    ' with Slash and Colon gives "Date,/,:"; a later Date row with
                                    ' Hyphen and no second choice makes it "Date,/,:,-,".
                                    multiColList(index) = splitCol & "," & delimiter & "," & delimiter2

                                Else
                                    multiColList(index) = splitCol & "," & delimiter

                                End If
                            Else
                                ' This branch runs the first time a column appears.
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT1, tb_SplitValueT1)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try
                                    ' The new entry goes at the end as name, first delimiter and
                                    ' second delimiter, joined by commas; Qty with Space and
                                    ' Hyphen gives "Qty, ,-".
                                    multiColList.Add(cb_Col1.SelectedItem.ToString & "," & delimiter & "," & delimiter2)
                                Else
                                    multiColList.Add(cb_Col1.SelectedItem.ToString & "," & delimiter)
                                End If

                            End If


                        End If
                    End If

                    ' Row 2 repeats the row-1 logic with cb_col2, cbo_SplitValue2 and the T2
                    ' controls. Rows 3 to 8 follow the same shape, each with its own controls.
                    If i = 2 Then
                        If cb_col2.SelectedIndex > 0 Then
                            delimiter = getDelim(cbo_SplitValue2, tb_SplitValue2)

                            Dim index2 As Integer
                            Try
                                index2 = FindFirst(cb_col2.SelectedItem.ToString, multiColList)
                            Catch ex As Exception

                            End Try

                            If index2 >= 0 Then
                                Dim splitCol As String
                                splitCol = multiColList(index2).ToString
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT2, tb_SplitValueT2)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try

                                    multiColList(index2) = splitCol & "," & delimiter & "," & delimiter2

                                Else
                                    multiColList(index2) = splitCol & "," & delimiter

                                End If
                            Else
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT2, tb_SplitValueT2)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try
                                    multiColList.Add(cb_col2.SelectedItem.ToString & "," & delimiter & "," & delimiter2)
                                Else
                                    multiColList.Add(cb_col2.SelectedItem.ToString & "," & delimiter)
                                End If

                            End If


                        End If
                    End If
                    If i = 3 Then
                        If cb_Col3.SelectedIndex > 0 Then
                            delimiter = getDelim(cbo_SplitValue3, tb_SplitValue3)

                            Dim index3 As Integer
                            Try
                                index3 = FindFirst(cb_Col3.SelectedItem.ToString, multiColList)
                            Catch ex As Exception

                            End Try

                            If index3 >= 0 Then
                                Dim splitCol As String
                                splitCol = multiColList(index3).ToString
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT3, tb_SplitValueT3)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try

                                    multiColList(index3) = splitCol & "," & delimiter & "," & delimiter2

                                Else
                                    multiColList(index3) = splitCol & "," & delimiter

                                End If
                            Else
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT3, tb_SplitValueT3)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try
                                    multiColList.Add(cb_Col3.SelectedItem.ToString & "," & delimiter & "," & delimiter2)
                                Else
                                    multiColList.Add(cb_Col3.SelectedItem.ToString & "," & delimiter)
                                End If

                            End If


                        End If
                    End If

                    If i = 4 Then
                        If cb_Col4.SelectedIndex > 0 Then
                            delimiter = getDelim(cbo_SplitValue4, tb_SplitValue4)

                            Dim index4 As Integer
                            Try
                                index4 = FindFirst(cb_Col4.SelectedItem.ToString, multiColList)
                            Catch ex As Exception

                            End Try

                            If index4 >= 0 Then
                                Dim splitCol As String
                                splitCol = multiColList(index4).ToString
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT4, tb_SplitValueT4)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try

                                    multiColList(index4) = splitCol & "," & delimiter & "," & delimiter2

                                Else
                                    multiColList(index4) = splitCol & "," & delimiter

                                End If
                            Else
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT4, tb_SplitValueT4)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try
                                    multiColList.Add(cb_Col4.SelectedItem.ToString & "," & delimiter & "," & delimiter2)
                                Else
                                    multiColList.Add(cb_Col4.SelectedItem.ToString & "," & delimiter)
                                End If

                            End If


                        End If
                    End If
                    If i = 5 Then
                        If cb_Col5.SelectedIndex > 0 Then
                            delimiter = getDelim(cbo_SplitValue5, tb_SplitValue5)

                            Dim index5 As Integer
                            Try
                                index5 = FindFirst(cb_Col5.SelectedItem.ToString, multiColList)
                            Catch ex As Exception

                            End Try

                            If index5 >= 0 Then
                                Dim splitCol As String
                                splitCol = multiColList(index5).ToString
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT5, tb_SplitValueT5)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try

                                    multiColList(index5) = splitCol & "," & delimiter & "," & delimiter2

                                Else
                                    multiColList(index5) = splitCol & "," & delimiter

                                End If
                            Else
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT5, tb_SplitValueT5)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try
                                    multiColList.Add(cb_Col5.SelectedItem.ToString & "," & delimiter & "," & delimiter2)
                                Else
                                    multiColList.Add(cb_Col5.SelectedItem.ToString & "," & delimiter)
                                End If

                            End If
                        End If
                    End If
                    If i = 6 Then
                        If cb_Col6.SelectedIndex > 0 Then
                            delimiter = getDelim(cbo_SplitValue6, tb_SplitValue6)

                            Dim index6 As Integer
                            Try
                                index6 = FindFirst(cb_Col6.SelectedItem.ToString, multiColList)
                            Catch ex As Exception

                            End Try

                            If index6 >= 0 Then
                                Dim splitCol As String
                                splitCol = multiColList(index6).ToString
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT6, tb_SplitValueT6)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try

                                    multiColList(index6) = splitCol & "," & delimiter & "," & delimiter2

                                Else
                                    multiColList(index6) = splitCol & "," & delimiter

                                End If
                            Else
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT6, tb_SplitValueT6)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try
                                    multiColList.Add(cb_Col6.SelectedItem.ToString & "," & delimiter & "," & delimiter2)
                                Else
                                    multiColList.Add(cb_Col6.SelectedItem.ToString & "," & delimiter)
                                End If

                            End If
                        End If
                    End If
                    ' Row 7 reads its first delimiter from cb_SplitValue7 but its second from
                    ' cbo_SplitValueT7, matching the control names used elsewhere on this form.
                    If i = 7 Then
                        If cb_Col7.SelectedIndex > 0 Then
                            delimiter = getDelim(cb_SplitValue7, tb_SplitValue7)

                            Dim index7 As Integer
                            Try
                                index7 = FindFirst(cb_Col7.SelectedItem.ToString, multiColList)
                            Catch ex As Exception

                            End Try

                            If index7 >= 0 Then
                                Dim splitCol As String
                                splitCol = multiColList(index7).ToString
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT7, tb_SplitValueT7)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try

                                    multiColList(index7) = splitCol & "," & delimiter & "," & delimiter2

                                Else
                                    multiColList(index7) = splitCol & "," & delimiter

                                End If
                            Else
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT7, tb_SplitValueT7)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try
                                    multiColList.Add(cb_Col7.SelectedItem.ToString & "," & delimiter & "," & delimiter2)
                                Else
                                    multiColList.Add(cb_Col7.SelectedItem.ToString & "," & delimiter)
                                End If

                            End If

                        End If
                    End If
                    ' Row 8 is the last pass; an entry merged or added here is the final change
                    ' before the list is published.
                    If i = 8 Then
                        If cb_Col8.SelectedIndex > 0 Then
                            delimiter = getDelim(cb_SplitValue8, tb_SplitValue8)

                            Dim index8 As Integer
                            Try
                                index8 = FindFirst(cb_Col8.SelectedItem.ToString, multiColList)
                            Catch ex As Exception

                            End Try

                            If index8 >= 0 Then
                                Dim splitCol As String
                                splitCol = multiColList(index8).ToString
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT8, tb_SplitValueT8)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try

                                    multiColList(index8) = splitCol & "," & delimiter & "," & delimiter2

                                Else
                                    multiColList(index8) = splitCol & "," & delimiter

                                End If
                            Else
                                If rb_two.Checked = True Then
                                    Try
                                        delimiter2 = getDelim(cbo_SplitValueT8, tb_SplitValueT8)
                                    Catch ex As Exception
                                        delimiter2 = ""
                                    End Try
                                    multiColList.Add(cb_Col8.SelectedItem.ToString & "," & delimiter & "," & delimiter2)
                                Else
                                    multiColList.Add(cb_Col8.SelectedItem.ToString & "," & delimiter)
                                End If

                            End If


                        End If
                    End If
                Catch ex As Exception

                End Try
            Next

            ' The list is published only after every row has run. It is empty when no row had a
            ' column selected, and the form still closes in that case.
            GlobalVariable1.multiColList = multiColList

            ' TwoSelected tells readers of multiColList that entries carry delimiter pairs. It
            ' stays False, as reset at the top, unless rb_two is checked.
            If rb_two.Checked = True Then
                GlobalVariable1.TwoSelected = True
            End If

            ' The form closes only on this path. If anything outside the per-row Trys throws, the
            ' outer Catch swallows it and the form stays open.
            Me.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closes without touching GlobalVariable1. The list and flag keep what the last successful OK
    ''' stored, or the cleared values left by an OK that failed its check.
    ''' </summary>
    Private Sub btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The eight TextChanged handlers for the second-delimiter text boxes have empty bodies; typed
    ''' text takes effect only when btn_ok_Click reads it through getDelim.
    ''' </summary>
    Private Sub tb_SplitValueT8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_SplitValueT8.TextChanged

    End Sub

    Private Sub tb_SplitValueT7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_SplitValueT7.TextChanged

    End Sub

    Private Sub tb_SplitValueT6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_SplitValueT6.TextChanged

    End Sub

    Private Sub tb_SplitValueT5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_SplitValueT5.TextChanged

    End Sub

    Private Sub tb_SplitValueT4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_SplitValueT4.TextChanged

    End Sub

    Private Sub tb_SplitValueT3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_SplitValueT3.TextChanged

    End Sub

    Private Sub tb_SplitValueT2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_SplitValueT2.TextChanged

    End Sub

    Private Sub tb_SplitValueT1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tb_SplitValueT1.TextChanged

    End Sub
End Class

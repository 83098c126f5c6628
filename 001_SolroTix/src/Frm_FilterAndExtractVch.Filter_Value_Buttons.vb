' Builds a list of filter values in Lst_SelectEnterValue and copies a filtered table into a new
' Excel worksheet. Date, numeric and character values each have add, paste-from-clipboard and
' delete handlers, and all three sets write to the same list box, so values of different kinds
' share one list. Add handlers refuse a value already in the list, paste handlers add each
' clipboard line with no duplicate check, and delete handlers remove the selected entries.
' Load_to_Excel_Sheet reads cDs.Tables(0) and tabname, which must be filled before it runs. Option
' Compare Text makes every = and <> string comparison in this file case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop
Imports System.Reflection
Imports System.Text
Partial Public Class Frm_FilterAndExtractVch
    Inherits System.Windows.Forms.Form

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The form is closed first, then Excel's DisplayAlerts and ScreenUpdating are set to True
        ' so Excel redraws and shows prompts again once the form is gone.
        Me.Close()
        System.GC.Collect()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub cmdHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHelp.Click
        ' The flags are tested in this order and the first True one picks the help file. If
        ' several are set, the earlier one wins. Every branch opens the same topic.
        If eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "FilterandExtract.html")
        ElseIf TCAAT_SelectState = True Then
            Help.ShowHelp(Me, TCAAT_gReHelpFile, HelpNavigator.Topic, "FilterandExtract.html")
        ElseIf AutoTCAAT_SelectState = True Then
            Help.ShowHelp(Me, TCTgReHelpFile, HelpNavigator.Topic, "FilterandExtract.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FilterandExtract.html")
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using _TipofDay As New Frm_TipOftheDay
            _TipofDay.ShowDialog()
        End Using
    End Sub
    Private Sub Btn_DateAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DateAdd.Click
        Try
            ' Counts the date items equal to the picker's value. Only the calendar day is
            ' compared, because .Date drops the time of day.
            Dim _DateExistCount As Integer
            _DateExistCount = 0
            Dim _ExistDate As Date
            For Loopx = 0 To Lst_SelectEnterValue.Items.Count - 1
                ' Each item that holds a date is converted to Date. A text item such as "Blanks"
                ' is skipped.
                If IsDate(Lst_SelectEnterValue.Items.Item(Loopx)) Then
                    _ExistDate = Lst_SelectEnterValue.Items.Item(Loopx)
                    If _ExistDate = DateTimePicker1.Value.Date Then
                        _DateExistCount = _DateExistCount + 1
                    End If
                End If
            Next
            If _DateExistCount <> 0 Then
                MessageBox.Show("Selected Date is already available in the list", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Else
                ' Going through ToShortDateString and CDate stores a Date at midnight, so later
                ' duplicate checks against DateTimePicker1.Value.Date match it.
                Lst_SelectEnterValue.Items.Add(CDate(DateTimePicker1.Value.ToShortDateString))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_DatePasteClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DatePasteClipboard.Click
        Try
            ' Trailing spaces are trimmed and the text is split on LF only. For example,
            ' "A\r\n\r\nB" splits into "A\r", "\r" and "B", which add "A", "Blanks" and "B". A
            ' trailing line break leaves an empty last piece, which is skipped.
            Dim clipboardValue As String = Clipboard.GetText()
            clipboardValue = clipboardValue.TrimEnd(" ")
            Dim myString As String() = clipboardValue.Split(vbLf)
            For Each line As String In myString
                ' In VB a string equals Nothing when it is empty, so empty pieces add nothing.
                ' Pieces of only whitespace, including a lone carriage return, become "Blanks".
                If line = Nothing Then
                ElseIf line.Trim = Nothing Then
                    Lst_SelectEnterValue.Items.Add("Blanks")
                Else
                    Lst_SelectEnterValue.Items.Add(line.Trim)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Private Sub Btn_DateDeletes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DateDeletes.Click
        Try
            Dim line As New StringBuilder
            Dim myString As New List(Of Object)
            ' Selected items are copied into a separate list first, because removing from Items
            ' while enumerating SelectedItems would change the collection being walked.
            For Each x In Lst_SelectEnterValue.SelectedItems
                line.Append(x.ToString)
                line.AppendLine()
                myString.Add(x)
            Next
            ' With nothing selected the builder is empty, so Remove(-1, 1) throws. The empty Catch
            ' swallows it and the click does nothing.
            line.Remove(line.Length - 1, 1)
            For Each item As Object In myString
                ' Items.Remove deletes the first entry equal to the item, so when the list holds
                ' duplicates, the earliest copy is the one removed.
                Lst_SelectEnterValue.Items.Remove(item)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_NumericAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_NumericAdd.Click
        Try
            ' Text = Nothing catches an empty box and the Len test catches whitespace only. Or
            ' evaluates both sides.
            If Txt_NumericValue.Text = Nothing Or Len(Txt_NumericValue.Text.Trim) = 0 Then
                MessageBox.Show("Please enter the numeric value to add.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            Dim _DateExistCount As Integer
            _DateExistCount = 0
            For Loopx = 0 To Lst_SelectEnterValue.Items.Count - 1
                ' LCase turns each item, Date items included, into text. The typed text is
                ' compared untrimmed, so " 12" and "12" count as different values.
                If LCase(Lst_SelectEnterValue.Items.Item(Loopx)) = LCase(Txt_NumericValue.Text) Then
                    _DateExistCount = _DateExistCount + 1
                End If
            Next
            If _DateExistCount <> 0 Then
                MessageBox.Show("Specified value is already available in the list", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Else
                ' The value is stored as the text typed, not as a number.
                Lst_SelectEnterValue.Items.Add(Txt_NumericValue.Text)
            End If
        Catch ex As Exception

        End Try
        ' The box is cleared after every attempt that passes the blank check, including duplicates
        ' and errors.
        Txt_NumericValue.Text = Nothing
    End Sub

    Private Sub Btn_NumericPasteValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_NumericPasteValues.Click
        Try
            ' Same clipboard handling as the date paste. Lines go in as trimmed text with no
            ' duplicate check.
            Dim clipboardValue As String = Clipboard.GetText()
            clipboardValue = clipboardValue.TrimEnd(" ")
            Dim myString As String() = clipboardValue.Split(vbLf)
            For Each line As String In myString
                If line = Nothing Then
                ElseIf line.Trim = Nothing Then
                    Lst_SelectEnterValue.Items.Add("Blanks")
                Else
                    Lst_SelectEnterValue.Items.Add(line.Trim)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub

    Private Sub Btn_NumericDeleteValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_NumericDeleteValues.Click
        ' Same removal as the date delete, and with no selection it also exits silently through
        ' the Catch.
        Try
            Dim line As New StringBuilder
            Dim myString As New List(Of Object)
            For Each x In Lst_SelectEnterValue.SelectedItems
                line.Append(x.ToString)
                line.AppendLine()
                myString.Add(x)
            Next
            line.Remove(line.Length - 1, 1)
            For Each item As Object In myString
                Lst_SelectEnterValue.Items.Remove(item)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_CharacterAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CharacterAdd.Click
        Try
            ' Same blank check, duplicate test and clearing as the numeric add, with the character
            ' box as input.
            If Txt_CharacterValue.Text = Nothing Or Len(Txt_CharacterValue.Text.Trim) = 0 Then
                MessageBox.Show("Please enter the character value to add.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Exit Sub
            End If
            Dim _DateExistCount As Integer
            _DateExistCount = 0

            For Loopx = 0 To Lst_SelectEnterValue.Items.Count - 1
                If LCase(Lst_SelectEnterValue.Items.Item(Loopx)) = LCase(Txt_CharacterValue.Text) Then
                    _DateExistCount = _DateExistCount + 1
                End If
            Next
            If _DateExistCount <> 0 Then
                MessageBox.Show("Specified value is already available in the list", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Else
                Lst_SelectEnterValue.Items.Add(Txt_CharacterValue.Text)
            End If
        Catch ex As Exception

        End Try
        Txt_CharacterValue.Text = Nothing
    End Sub

    Private Sub Btn_CharacterPasteValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CharacterPasteValues.Click
        Try
            ' Same clipboard split as the other paste handlers, so CRLF text and blank lines give
            ' the same results.
            Dim clipboardValue As String = Clipboard.GetText()
            clipboardValue = clipboardValue.TrimEnd(" ")
            Dim myString As String() = clipboardValue.Split(vbLf)
            For Each line As String In myString
                If line = Nothing Then
                ElseIf line.Trim = Nothing Then
                    Lst_SelectEnterValue.Items.Add("Blanks")
                Else
                    Lst_SelectEnterValue.Items.Add(line.Trim)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End Try
    End Sub
    Private Sub Btn_CharacterDeleteValues_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CharacterDeleteValues.Click
        ' Same removal as the other delete handlers. All three act on the one shared list.
        Try
            Dim line As New StringBuilder
            Dim myString As New List(Of Object)
            For Each x In Lst_SelectEnterValue.SelectedItems
                line.Append(x.ToString)
                line.AppendLine()
                myString.Add(x)
            Next
            line.Remove(line.Length - 1, 1)
            For Each item As Object In myString
                Lst_SelectEnterValue.Items.Remove(item)
            Next
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Binds cDs.Tables(0) to the grid of a hidden FrmNavigate window and uses that grid as the
    ''' source for a new worksheet named after tabname.
    ''' </summary>
    Private Sub Load_to_Excel_Sheet()
        Dim _NavigateWindow As New FrmNavigate
        Dim blah = _NavigateWindow
        ' The table is bound only when it has rows. Otherwise the grid stays empty, RowCount is 0
        ' and the message below is shown.
        If cDs.Tables(0).Rows.Count <> 0 Then
            _NavigateWindow.DataGridView1.DataSource = cDs.Tables(0)
        End If
        Dim NewSheetName As String = ""
        If _NavigateWindow.DataGridView1.RowCount = 0 Then
            MessageBox.Show("No Records meet the set Criteria", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        Else
            Application_Setting()

            ' Add's first argument (Before) is left out and the second is After, so the new sheet
            ' goes right after the active sheet and becomes active. Every later ActiveSheet call
            ' writes to this sheet.
            Dim beforeSheet = Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets.Add(,
              Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(Globals.ThisAddIn.Application.ActiveSheet.Name))

            Dim _tabname As String
            _tabname = tabname.Replace("$", "")
            ' Renaming throws when Excel rejects the name, for instance one already used in the
            ' workbook. The name then comes from ListOfSheetNames instead.
            Try
                NewSheetName = "Ext_" & _tabname
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName
            Catch Err As Exception
                NewSheetName = ListOfSheetNames("Ext_" & _tabname)
                Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName
            End Try

            For col As Integer = 0 To cDs.Tables(0).Columns.Count - 1
                ' Column names fill row 1. col + 1 converts the 0-based table index to Excel's
                ' 1-based columns.
                Globals.ThisAddIn.Application.ActiveSheet.cells(1, col + 1) = cDs.Tables(0).Columns(col).ToString
            Next
            Dim celltext As String
            ' Data starts at row + 2 because row 1 holds the headers, so grid row 0 lands on sheet
            ' row 2.
            For row As Integer = 0 To _NavigateWindow.DataGridView1.Rows.Count - 1
                Try
                    celltext = Nothing
                    For col = 0 To _NavigateWindow.DataGridView1.Columns.Count - 1
                        Try
                            celltext = _NavigateWindow.DataGridView1.Rows(row).Cells(col).Value.ToString
                            ' Text containing a dot is run through CDec and the result's text is
                            ' written back to both the grid cell and the sheet. Text such as "a.b"
                            ' fails CDec and is written unchanged by the inner Catch.
                            If celltext.Contains(".") Then
                                Try
                                    Dim _val As String = CDec(celltext)
                                    _NavigateWindow.DataGridView1.Rows(row).Cells(col).Value = String.Format("{0:n}", _val)
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = _NavigateWindow.DataGridView1.Rows(row).Cells(col).Value
                                Catch exx As Exception
                                    Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = _NavigateWindow.DataGridView1.Rows(row).Cells(col).Value
                                End Try
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = _NavigateWindow.DataGridView1.Rows(row).Cells(col).Value
                            End If
                        Catch ex As Exception
                            ' A cell whose Value is Nothing makes ToString throw. This Catch
                            ' writes the value anyway, so the sheet cell is left empty.
                            Globals.ThisAddIn.Application.ActiveSheet.cells(row + 2, col + 1) = _NavigateWindow.DataGridView1.Rows(row).Cells(col).Value

                        End Try
                    Next
                Catch ex As Exception

                End Try
            Next

            Dim blah3 = Globals.ThisAddIn.Application.ActiveSheet
            Dim missing As System.Reflection.Missing = System.Reflection.Missing.Value
            Dim wksheet1 As Excel.Worksheet = blah3
            wksheet1.Range("A1", missing).EntireRow.Font.Bold = True

            ' The grid is then copied through the clipboard without header text and pasted from
            ' A2, overwriting the values written cell by cell. The target ends on row RowCount +
            ' 1, so 10 grid rows end on row 11, matching the header offset.
            _NavigateWindow.DataGridView1.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText
            _NavigateWindow.DataGridView1.SelectAll()
            Dim s = TryCast(_NavigateWindow.DataGridView1.GetClipboardContent().GetData(DataFormats.UnicodeText), String)
            Clipboard.SetText(s, TextDataFormat.UnicodeText)

            blah3.Range("A2:" & ConvertToLetter(_NavigateWindow.DataGridView1.ColumnCount) & CStr(_NavigateWindow.DataGridView1.RowCount + 1),
                 missing).Select()
            blah3.Paste()
            ' The clipboard is replaced by the grid text and then cleared, so whatever the user
            ' had copied before is gone.
            Clipboard.Clear()

            wksheet1 = Nothing
            releaseObject1(blah3)
            ' From here on, ActiveSheet is fetched again from Application rather than through the
            ' reference passed to releaseObject1.
            Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()

            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.VerticalAlignment = Excel.XlVAlign.xlVAlignTop
            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft


            Globals.ThisAddIn.Application.ActiveSheet.Columns("A").HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
            ' Row 2 is selected before FreezePanes, which freezes the header row above it so it
            ' stays visible while scrolling.
            Globals.ThisAddIn.Application.ActiveSheet.rows(2).select()
            Globals.ThisAddIn.Application.ActiveSheet.Application.ActiveWindow.FreezePanes = True
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).select()
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).Entirerow.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1).EntireRow.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
            Globals.ThisAddIn.Application.ActiveSheet.cells(1, 1).EntireRow.font.bold = True
            ' Columns are autofitted again after the header row is bolded and centred, since bold
            ' text can be wider.
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
            Globals.ThisAddIn.Application.Cells(1, 1).Select()
            ' This form is closed and the helper window is disposed. Its grid was only the bridge
            ' between cDs.Tables(0) and the sheet.
            Me.Close()
            _NavigateWindow.Hide()
            _NavigateWindow.Dispose()
            _NavigateWindow = Nothing
            Me.Cursor = Cursors.Default
        End If


    End Sub
End Class

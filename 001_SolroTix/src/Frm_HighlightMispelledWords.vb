' Lets the user pick cells on the active Excel sheet, either a typed range or whole columns found
' by their header in row 1, and colours each misspelled word in them with a chosen font colour
' while setting correctly spelled words to black. Load fills the column list from gCFStr, sets a
' default colour and copies the current selection's address into the range boxes. The colour
' button replaces the shared intResult, whose R, G and B parts also drive the preview box and the
' final filter. The OK handler splits each cell's text on spaces and asks Excel's CheckSpelling
' about each word. It can then run Excel's interactive spell check and reset corrected words to
' black, and in column mode it can auto-filter one chosen column on the highlight font colour.
Option Compare Text
Public Class Frm_HighlightMispelledWords
    ''' <summary>
    ''' Holds the highlight colour as a Win32 colour number, with red in the low byte, green in the
    ''' next and blue in the third. This is the form that Excel's Font.Color takes; 0 is black and
    ''' is refused as a highlight.
    ''' </summary>
    Dim intResult As Long
    ''' <summary>
    ''' R, G and B cache the byte parts of intResult for the preview box and for rebuilding the
    ''' colour with RGB when filtering.
    ''' </summary>
    Dim R As Long
    Dim G As Long
    Dim B As Long
    ''' <summary>
    ''' Filled from the range text boxes only when OK runs in range mode.
    ''' </summary>
    Dim RangeFrom As String = Nothing
    Dim RangeTo As String = Nothing

    Private Sub Frm_HighlightMispelledWords_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If obriVo_TS_SelectState = True Then
            QuickTip = "Misspelled Words"
        Else
            QuickTip = "Misspelled Words"
        End If

        Try
            Stylize(Me)

            ' With no character fields there is nothing to list, so the form disposes itself and
            ' stops loading.
            If gCFStr.Count = 0 Then
                MessageBox.Show("No Character fields are available to perform this task", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                MyBase.Dispose()
                Application.DoEvents()
                Exit Sub
            End If

            Chkl_NumericCols.Items.Clear()
            For NumberOFField = 0 To gCFStr.Count - 1
                Chkl_NumericCols.Items.Add(gCFStr(NumberOFField))
            Next

            'Highlight Color of Misspelled Words to assign RED color.
            Try
                intResult = 3227643
                ' Worked split: a Win32 value of 16711680 (pure blue) gives R = 16711680 Mod 256 =
                ' 0, G = 65280 Mod 256 = 0, B = 255 Mod 256 = 255.
                R = intResult Mod 256

                G = (intResult \ 256) Mod 256

                B = (intResult \ 65536) Mod 256

                PictureBox1.BackColor = Color.FromArgb(R, G, B)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try

        Try
            '---- On Form Load, automatically fills the range text boxes from the current selection.

            Dim Address As String = Globals.ThisAddIn.Application.Selection.Address
            ' "$A$1:$C$5" becomes "A1:C5" and splits into "A1" and "C5". A single-cell selection
            ' has no colon, so element (1) throws after the first box is filled, leaving the
            ' second box empty.
            Address = Address.Replace("$", "")

            Txt_RangeFrom.Text = Address.Split(New Char() {":"})(0)
            Txt_RangeTo.Text = Address.Split(New Char() {":"})(1)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SelectAll.CheckedChanged
        If chk_SelectAll.Checked = True Then
            ' SelectAll and UnSelectAll tick or untick every listed column at once.
            SelectAll(Chkl_NumericCols)
        Else
            UnSelectAll(Chkl_NumericCols)
        End If
    End Sub
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Try
            Try
                If Rb_SelectedRange.Checked = True Then
                    ' Under Option Compare Text, string comparisons such as this one and the
                    ' filter-column match below ignore case.
                    If Txt_RangeFrom.Text = "" Or Txt_RangeTo.Text = "" Then
                        MessageBox.Show("Please select/enter range to perform this function.", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                ElseIf Rb_SelectedColumn.Checked = True Then
                    If Chkl_NumericCols.CheckedItems.Count = 0 Then
                        MessageBox.Show("Select the columns to perform the task", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            Catch ex As Exception

            End Try

            ' Screen updating and alerts stay off until each exit path below turns them back on,
            ' including the early exits for a zero colour and the final Catch.
            STartProgressBar()

            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            Dim Tempobj As Microsoft.Office.Interop.Excel.Range
            Dim TestCell As Microsoft.Office.Interop.Excel.Range
            Dim ColumnHeader As String = Nothing
            Dim TempWord As String = Nothing
            Dim Col As New ArrayList
            Dim Counter As Int16
            Dim Row As Long
            Dim Column As Int16
            Dim I As Long
            Dim J As Long
            Dim Len1 As Long
            Dim Len2 As Long
            Dim K As Long
            Dim Temp As String = Nothing
            Dim TestString As String = Nothing
            Dim Count1 As Int16
            Dim Counter1 As Int16
            Dim ItemIndex As Integer
            Dim Sheet As String = Nothing
            Dim ColumnIndexValue
            Dim ColumnValue
            Dim MaxRow

            ' Col keeps the ticked header texts in list order; each one is looked up in row 1 in
            ' column mode.
            For Counter = 0 To Chkl_NumericCols.Items.Count - 1
                If Chkl_NumericCols.GetItemChecked(Counter) Then
                    Col.Add(Chkl_NumericCols.Items(Counter).ToString)
                End If
            Next

            Sheet = Globals.ThisAddIn.Application.ActiveSheet.Name
            Globals.ThisAddIn.Application.Worksheets(Sheet).Select()
            ' MaxRow is the row count of the used range, and column mode scans from row 2 down to
            ' it.
            MaxRow = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count

            Try
                If Rb_SelectedRange.Checked = True Then
                    RangeFrom = Txt_RangeFrom.Text
                    RangeTo = Txt_RangeTo.Text

                    Dim RangetoProcess = Globals.ThisAddIn.Application.Range(RangeFrom + ":" + RangeTo)

                    RangetoProcess.Select()

                    For Each Tempobj In Globals.ThisAddIn.Application.Selection

                        ' An empty cell has length 0, so the word loop is skipped for it.
                        Len2 = Len(Tempobj.Value)

                        ' Trace for "teh cat" (length 7): at I = 0 the next space is at 4, so the
                        ' word is Mid(s, 1, 3) = "teh". At I = 4, character 4 is a space, no later
                        ' space exists, and the word is Mid(s, 5, 3) = "cat".
                        For I = 0 To Len2 - 1
                            ' A word starts at the cell's start (I = 0) or after a space.
                            If I = 0 OrElse Asc(Mid(Tempobj.Value, I, 1)) = 32 Then

                                J = I + 1

                                ' InStr searches from J = I + 1, the word's own first character,
                                ' so it finds the space that ends this word; 0 means the word runs
                                ' to the end of the text.
                                If InStr(J, Tempobj.Value, " ", CompareMethod.Text) = 0 Then
                                    TempWord = Mid(Tempobj.Value, I + 1, Len(Tempobj.Value) - I)
                                Else
                                    TempWord = Mid(Tempobj.Value, I + 1, InStr(J, Tempobj.Value, " ", CompareMethod.Text) - I - 1)
                                End If

                                If Globals.ThisAddIn.Application.CheckSpelling(TempWord) = False Then

                                    ' Correctly spelled words are painted RGB(0,0,0), which equals
                                    ' 0, so a zero highlight could not be told apart. The run
                                    ' stops here after restoring Excel's settings and the progress
                                    ' bar.
                                    If intResult = 0 Then
                                        Globals.ThisAddIn.Application.ScreenUpdating = True
                                        Globals.ThisAddIn.Application.DisplayAlerts = True
                                        EndProgressBar()
                                        MessageBox.Show("Please select a different color to highlight.", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If

                                    ' Characters is 1-based, so I + 1 is the word's first character.
                                    Tempobj.Characters(I + 1, Len(TempWord)).Font.Color = intResult
                                    ' Keeping R, G and B in step with intResult lets the filter
                                    ' step rebuild the same number with RGB(R, G, B).
                                    R = intResult Mod 256
                                    G = intResult \ 256 Mod 256
                                    B = intResult \ 65536 Mod 256

                                Else
                                    ' Painting correct words black also clears highlighting left
                                    ' on them by an earlier run.
                                    Tempobj.Characters(I + 1, Len(TempWord)).Font.Color = RGB(0, 0, 0)
                                End If

                                TempWord = ""

                            End If
                        Next
                    Next

                    ' Reselects the range because the word loop leaves the selection as it was,
                    ' and the spell check below acts on the selection.
                    RangetoProcess.Select()

                    If Chk_SpellCheck.Checked Then
                        ' Opens Excel's interactive spell check on the selection; the loop after
                        ' it re-reads the cell values, which the user may have changed.
                        Globals.ThisAddIn.Application.Selection.CheckSpelling()
                        For Each Tempobj In Globals.ThisAddIn.Application.Selection

                            Len1 = Len(Tempobj.Value)

                            For K = 0 To Len1 - 1
                                If K = 0 OrElse Asc(Mid(Tempobj.Value, K, 1)) = 32 Then
                                    J = K + 1

                                    If InStr(J, Tempobj.Value, " ", CompareMethod.Text) = 0 Then
                                        Temp = Mid(Tempobj.Value, K + 1, Len(Tempobj.Value) - K)
                                    Else
                                        Temp = Mid(Tempobj.Value, K + 1, InStr(J, Tempobj.Value, " ", CompareMethod.Text) - K - 1)
                                    End If

                                    ' Words still misspelled keep their highlight; only words now
                                    ' spelled correctly are reset to black, so words corrected in
                                    ' the dialog lose their colour.
                                    If Globals.ThisAddIn.Application.CheckSpelling(Temp) = False Then
                                    Else
                                        Tempobj.Characters(K + 1, Len(Temp)).Font.Color = RGB(0, 0, 0)
                                    End If

                                    Temp = ""

                                End If
                            Next
                        Next
                    End If

                ElseIf Rb_SelectedColumn.Checked = True Then

                    For Column1 = 0 To Col.Count - 1

                        ColumnHeader = Col(Column1).ToString

                        ' Match with type 0 needs an exact match and returns the header's 1-based
                        ' column position in row 1. An unfound header throws into the Catch below,
                        ' which skips any remaining columns.
                        ColumnIndexValue = Globals.ThisAddIn.Application.WorksheetFunction.Match(ColumnHeader, Globals.ThisAddIn.Application.Sheets(Sheet).Rows(1), 0)


                        If Chk_SelectFilter.Checked Then
                            If ColumnHeader = Cbo_FilterOn.SelectedItem.ToString Then

                                ' ItemIndex is set only for the column chosen in the filter box,
                                ' and it keeps its previous value (0 at first) if none of the
                                ' processed columns is that one.
                                ItemIndex = Globals.ThisAddIn.Application.WorksheetFunction.Match(ColumnHeader, Globals.ThisAddIn.Application.Sheets(Sheet).Rows(1), 0)

                            End If
                        End If

                        ColumnValue = Globals.ThisAddIn.Application.Worksheets(Sheet).Select()
                        ' The range runs from row 2 to MaxRow in the matched column, so the header
                        ' row itself is never spell-checked.
                        Dim thisrange As Microsoft.Office.Interop.Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, ColumnIndexValue), Globals.ThisAddIn.Application.Cells(MaxRow, ColumnIndexValue))
                        ColumnValue = Nothing
                        thisrange.Select()

                        For Each Tempobj In Globals.ThisAddIn.Application.Selection

                            Len2 = Len(Tempobj.Value)

                            For I = 0 To Len2 - 1
                                If I = 0 OrElse Asc(Mid(Tempobj.Value, I, 1)) = 32 Then

                                    J = I + 1

                                    If InStr(J, Tempobj.Value, " ", CompareMethod.Text) = 0 Then
                                        TempWord = Mid(Tempobj.Value, I + 1, Len(Tempobj.Value) - I)
                                    Else
                                        TempWord = Mid(Tempobj.Value, I + 1, InStr(J, Tempobj.Value, " ", CompareMethod.Text) - I - 1)
                                    End If

                                    If Globals.ThisAddIn.Application.CheckSpelling(TempWord) = False Then

                                        If intResult = 0 Then
                                            Globals.ThisAddIn.Application.ScreenUpdating = True
                                            Globals.ThisAddIn.Application.DisplayAlerts = True
                                            EndProgressBar()
                                            MessageBox.Show("Please select a different color to highlight.", "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                            Exit Sub
                                        End If

                                        ' Same word split and colouring as the range branch,
                                        ' applied to each cell of this column.
                                        Tempobj.Characters(I + 1, Len(TempWord)).Font.Color = intResult
                                        R = intResult Mod 256
                                        G = intResult \ 256 Mod 256
                                        B = intResult \ 65536 Mod 256
                                    Else
                                        Tempobj.Characters(I + 1, Len(TempWord)).Font.Color = RGB(0, 0, 0)
                                    End If

                                    TempWord = ""
                                End If
                            Next
                        Next

                        thisrange.Select()


                        ' As in range mode, words the user corrects in Excel's dialog are set back
                        ' to black.
                        If Chk_SpellCheck.Checked Then
                            Globals.ThisAddIn.Application.Selection.CheckSpelling()
                            For Each Tempobj In Globals.ThisAddIn.Application.Selection

                                Len1 = Len(Tempobj.Value)

                                For K = 0 To Len1 - 1
                                    If K = 0 OrElse Asc(Mid(Tempobj.Value, K, 1)) = 32 Then
                                        J = K + 1

                                        If InStr(J, Tempobj.Value, " ", CompareMethod.Text) = 0 Then
                                            Temp = Mid(Tempobj.Value, K + 1, Len(Tempobj.Value) - K)
                                        Else
                                            Temp = Mid(Tempobj.Value, K + 1, InStr(J, Tempobj.Value, " ", CompareMethod.Text) - K - 1)
                                        End If

                                        If Globals.ThisAddIn.Application.CheckSpelling(Temp) = False Then
                                        Else
                                            Tempobj.Characters(K + 1, Len(Temp)).Font.Color = RGB(0, 0, 0)
                                        End If

                                        Temp = ""

                                    End If
                                Next
                            Next
                        End If

                    Next

                End If
            Catch ex As Exception

            End Try


            ' Runs after the swallowed Catch above, so filtering is attempted even if column
            ' processing stopped part-way.
            If Chk_SelectFilter.Checked = True AndAlso Rb_SelectedColumn.Checked = True Then
                Globals.ThisAddIn.Application.Cells(1, ItemIndex).Select()
                ' The first AutoFilter call on the header cell toggles Excel's filter arrows for
                ' the region before the colour filter is applied.
                Globals.ThisAddIn.Application.Selection.AutoFilter()
                ' Filters the whole sheet's column ItemIndex to cells whose font colour is the
                ' highlight colour, rebuilt from R, G and B.
                Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=ItemIndex, Criteria1:=RGB(R, G, B), Operator:=Microsoft.Office.Interop.Excel.XlAutoFilterOperator.xlFilterFontColor)
            End If

            ' Leaves only A1 selected, so the processed cells are no longer selected.
            Globals.ThisAddIn.Application.Range("A1:A1").Select()

            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndProgressBar()

            ' Only a run that reaches this point closes the form; after an error the message is
            ' shown and the form stays open.
            MyBase.Dispose()
        Catch ex As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndProgressBar()
            MessageBox.Show(ex.Message, "obriVo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try

    End Sub
    Private Sub Btn_SelectColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectColor.Click
        Try
            If ColorDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' ToWin32 gives the same red-in-low-byte order that the split below and Excel's
                ' Font.Color use. Cancelling the dialog keeps the previous colour.
                intResult = ColorTranslator.ToWin32(ColorDialog1.Color)
            Else
                Exit Sub
            End If

            Try
                R = intResult Mod 256

                G = (intResult \ 256) Mod 256

                B = (intResult \ 65536) Mod 256

                PictureBox1.BackColor = Color.FromArgb(R, G, B)
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
    End Sub
    Private Sub Chk_SelectFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectFilter.CheckedChanged
        Try
            ' The filter choices come only from ticked columns. With none ticked, setting
            ' SelectedIndex to 0 throws, and the Catch leaves the box empty.
            If Chk_SelectFilter.Checked = True Then
                Cbo_FilterOn.Visible = True
                Cbo_FilterOn.Items.Clear()
                For ColumnCount = 0 To Chkl_NumericCols.CheckedItems.Count - 1
                    Cbo_FilterOn.Items.Add(Chkl_NumericCols.CheckedItems(ColumnCount).ToString)
                Next
                Cbo_FilterOn.SelectedIndex = 0
            ElseIf Chk_SelectFilter.Checked = False Then
                Cbo_FilterOn.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Rb_SelectedRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
        Try
            ' Range mode hides the column list and the filter controls, since filtering is only
            ' done per column.
            If Rb_SelectedRange.Checked = True Then
                Grp_Range.Visible = True
                Grp_Columns.Visible = False
                Btn_SelectColor.Visible = True
                Chk_SelectFilter.Visible = False
                Cbo_FilterOn.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Rb_SelectedColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectedColumn.CheckedChanged
        Try
            ' Column mode shows the filter box even when the filter check box is not ticked.
            If Rb_SelectedColumn.Checked = True Then
                Grp_Columns.Visible = True
                Grp_Range.Visible = False
                Btn_SelectColor.Visible = True
                Chk_SelectFilter.Visible = True
                Cbo_FilterOn.Visible = True
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Chkl_NumericCols_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chkl_NumericCols.SelectedIndexChanged
        Try
            ' The filter box is cleared on every change but refilled only while filtering is
            ' ticked, so its items always mirror the currently ticked columns.
            Cbo_FilterOn.Items.Clear()
            If Chk_SelectFilter.Checked Then
                For ColumnCount = 0 To Chkl_NumericCols.CheckedItems.Count - 1
                    Cbo_FilterOn.Items.Add(Chkl_NumericCols.CheckedItems(ColumnCount).ToString)
                Next
                Cbo_FilterOn.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Chkl_NumericCols_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles Chkl_NumericCols.ItemCheck
        ' The tick state changes after this event, so the filter choices are rebuilt once it has.
        Me.BeginInvoke(New MethodInvoker(Sub() Chkl_NumericCols_SelectedIndexChanged(sender, EventArgs.Empty)))
    End Sub
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' The BI flag is tested before the TS flag, so BI's help file wins when both are set.
        If obriVo_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "MisspelledWords.html")
        ElseIf obriVo_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "MisspelledWords.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "MisspelledWords.html")
        End If


    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using obj As New Frm_TipOftheDay
            obj.ShowDialog()
        End Using
    End Sub

End Class

' A dialog in an Excel add-in that finds cells holding error values and fills them with a chosen
' colour. It searches either a typed cell range or the data rows under chosen header columns. In
' column mode it can also turn on a cell-colour AutoFilter for one column. Load fills the column
' checklist, sets the default colour and copies the current selection into the range boxes. OK
' checks the input, colours the cells, restores Excel's screen and alert settings and disposes the
' form. When eLambda_Status is "True", OK instead repeats the work over each listed workbook and
' worksheet and saves them. The colour is shared through intResult and its R, G and B parts.
Option Compare Text
Imports Microsoft.Office.Interop
Public Class Frm_FunctionError

    ''' <summary>
    ''' Holds the highlight colour as a Win32 colour integer, with red in the low byte, then green,
    ''' then blue. The colour picker and Load write it, and the highlight loops read it.
    ''' </summary>
    Dim intResult As Long
    ''' <summary>
    ''' R, G and B are split out of intResult for the preview box and for the AutoFilter colour
    ''' criterion, so they must be recomputed whenever intResult changes.
    ''' </summary>
    Dim R As Long
    Dim G As Long
    Dim B As Long
    ''' <summary>
    ''' Receives the range text boxes' values just before the range address is built.
    ''' </summary>
    Dim RangeFrom As String = Nothing
    Dim RangeTo As String = Nothing
    Dim Cp As String = Nothing

    Private Sub Frm_FunctionError_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name

        If eLambda_Status = "True" Then

        End If

        ' The tooltip wording depends on which product mode is active; "Pro" mode uses the longer
        ' wording.
        If eCAAT_Pro_SelectState Then
            QuickTip = "Highlight Function Errors"
        ElseIf eCAAT_BI_SelectState Then
            QuickTip = "Function Errors"
        ElseIf eCAAT_TS_SelectState Then
            QuickTip = "Function Errors"
        Else
            QuickTip = "Function Errors"
        End If


        Try
            Stylize(Me)
            ' With no fields to list, the form disposes itself at once and the rest of Load is
            ' skipped.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dispose()
                Application.DoEvents()
                Exit Sub
            End If
            Chkl_NumericCols.Items.Clear()
            For i = 0 To gCFAllFields.Count - 1
                Chkl_NumericCols.Items.Add(gCFAllFields(i))
            Next
            Try
                ' The default colour is 65535 (hex 00FFFF), which gives R = 65535 Mod 256 = 255, G
                ' = (65535 \ 256) Mod 256 = 255 and B = 65535 \ 65536 = 0, so the preview starts
                ' as yellow. Integer division binds tighter than Mod, so each component is shifted
                ' first and then masked.
                intResult = CLng(65535)
                R = intResult Mod 256
                G = intResult \ 256 Mod 256
                B = intResult \ 65536 Mod 256
                PictureBox1.BackColor = System.Drawing.Color.FromArgb(R, G, B)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try

        Try
            Dim Addrs As String
            ' Selection.Address returns an absolute address such as "$B$2:$D$20". Removing the
            ' dollar signs and splitting on the colon gives "B2" and "D20". For a single-cell
            ' selection there is no colon, so index 1 throws after the From box is already filled,
            ' and the To box stays empty.
            Addrs = Globals.ThisAddIn.Application.Selection.Address
            Addrs = Addrs.Replace("$", "")
            Txt_RangeFrom.Text = Addrs.Split(":"c)(0)
            Txt_RangeTo.Text = Addrs.Split(":"c)(1)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Checks or unchecks every column in the list through the shared SelectAll and UnSelectAll
    ''' helpers.
    ''' </summary>
    Private Sub chk_SelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chk_SelectAll.CheckedChanged

        If chk_SelectAll.Checked = True Then
            SelectAll(Chkl_NumericCols)
        Else
            UnSelectAll(Chkl_NumericCols)
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        ' Clears the modified flag for the saved template, then closes the form and turns screen
        ' updating and alerts back on. Both settings are restored even though this form only
        ' changes them during a run.
        SavedTemplate_ModifiedStatus = "False"
        Try
            Me.Close()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        ' In eLambda mode the work runs across several workbooks instead of only the active sheet,
        ' and this handler does nothing more.
        If eLambda_Status = "True" Then
            eLambda_Highlights_FunctionError_Function()
            Exit Sub
        End If

        Try
            If Rb_SelectedRange.Checked = True Then
                ' The checks depend on which mode is chosen: range mode needs both ends of the
                ' range, and column mode needs at least one checked column.
                If Txt_RangeFrom.Text = "" Or Txt_RangeTo.Text = "" Then
                    MessageBox.Show("Please select/enter range to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            ElseIf Rb_SelectedColumn.Checked = True Then
                If Chkl_NumericCols.CheckedItems.Count = 0 Then
                    MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            Try
                ' When a saved template is being updated, it is marked as modified and its
                ' selected row is deleted before the highlight runs.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception
            End Try
            STartProgressBar()
            ' Screen updating and alerts stay off until the end of the handler. Both the normal
            ' path and the outer Catch turn them back on.
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Checked column names are collected in checklist order, so columns are processed left
            ' to right as the list shows them.
            Dim ColumnList As System.Collections.ArrayList = New System.Collections.ArrayList
            For i As Integer = 0 To Chkl_NumericCols.Items.Count - 1
                If Chkl_NumericCols.GetItemChecked(i) = True Then
                    ColumnList.Add(Chkl_NumericCols.Items.Item(i).ToString)
                End If
            Next
            Dim strArray As String = Nothing
            Dim SelectedColumn As String = Nothing
            Dim rowIndex As Integer = 0
            ' Despite its name, SelectedColumn holds the active sheet's name. It is used to look
            ' up headers on that sheet.
            SelectedColumn = Globals.ThisAddIn.Application.ActiveSheet.Name

            Globals.ThisAddIn.Application.Worksheets.Item(SelectedColumn).Select()
            ' The row count of the used range sets the last row scanned in column mode.
            Dim Rowcount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            Try
                If Rb_SelectedRange.Checked = True Then
                    Try
                        Dim hjk As Integer = 0
                        SelectedColumn = Globals.ThisAddIn.Application.ActiveSheet.Name
                        RangeFrom = Txt_RangeFrom.Text
                        RangeTo = Txt_RangeTo.Text
                        Try
                            ' The address is built as "From:To", for example "B2:D20", and is
                            ' resolved against the active sheet, so every cell in that rectangle
                            ' is tested.
                            For Each x As Excel.Range In Globals.ThisAddIn.Application.Range(RangeFrom & ":" & RangeTo & "").Cells

                                ' WorksheetFunction.IsError is true for any Excel error value,
                                ' including #N/A, #DIV/0! and #VALUE!.
                                If Globals.ThisAddIn.Application.WorksheetFunction.IsError(x) Then
                                    hjk = hjk + 1
                                    ' Each error cell is selected so the fill can be set through
                                    ' Selection.Interior. A solid pattern with zero tint makes the
                                    ' cell show exactly the intResult colour.
                                    x.Select()
                                    With Globals.ThisAddIn.Application.Selection.Interior
                                        .Pattern = Excel.XlPattern.xlPatternSolid
                                        .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                        .Color = intResult
                                        ' The components are recomputed from the same intResult,
                                        ' so the later AutoFilter criterion matches the fill just
                                        ' applied.
                                        R = intResult Mod 256
                                        G = intResult \ 256 Mod 256
                                        B = intResult \ 65536 Mod 256
                                        .TintAndShade = 0
                                        .PatternTintAndShade = 0
                                    End With
                                End If
                            Next
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                ElseIf Rb_SelectedColumn.Checked = True Then
                    Dim hjk As Integer = 0
                    Dim Olf As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    For d = 0 To ColumnList.Count - 1
                        strArray = ColumnList(d).ToString
                        ' Match with match type 0 finds the exact header text in row 1 and returns
                        ' its 1-based column number, for example 3 for a header in column C. If
                        ' the header is missing, Match throws and the outer Catch reports the
                        ' message.
                        Dim i = Globals.ThisAddIn.Application.WorksheetFunction.Match(strArray, Globals.ThisAddIn.Application.Sheets(SelectedColumn).Rows(1), 0)
                        If Chk_SelectFilter.Checked = True Then
                            ' Only the column chosen in the filter box sets rowIndex. That value
                            ' is the column number passed to AutoFilter as the field index.
                            If strArray = Cbo_FilterOn.SelectedItem.ToString Then
                                rowIndex = Globals.ThisAddIn.Application.WorksheetFunction.Match(strArray, Globals.ThisAddIn.Application.Sheets(SelectedColumn).Rows(1), 0)
                            End If
                        End If
                        Dim Rng As Excel.Range
                        With Globals.ThisAddIn.Application.Worksheets(SelectedColumn)
                            .Select()
                            ' The scan runs from row 2, below the header, down to Rowcount in the
                            ' matched column.
                            Rng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, i), Globals.ThisAddIn.Application.Cells(Rowcount, i))
                        End With
                        Rng.Select()
                        For Each x As Excel.Range In CType(Globals.ThisAddIn.Application.Selection, Excel.Range)

                            If Globals.ThisAddIn.Application.WorksheetFunction.IsError(x) Then
                                hjk = hjk + 1

                                x.Select()
                                With Globals.ThisAddIn.Application.Selection.Interior
                                    .Pattern = Excel.XlPattern.xlPatternSolid
                                    .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                    .Color = intResult
                                    R = intResult Mod 256
                                    G = intResult \ 256 Mod 256
                                    B = intResult \ 65536 Mod 256
                                    .TintAndShade = 0
                                    .PatternTintAndShade = 0
                                End With

                            End If

                        Next

                    Next

                End If
                ' The header cell of the filter column is selected and AutoFilter is toggled. The
                ' sheet is then filtered on that field by cell colour, using RGB(R, G, B), which
                ' gives the same integer as intResult. If no filter column was matched, rowIndex
                ' stays 0, the cell lookup fails and the Catch below shows the error.
                If Chk_SelectFilter.Checked = True Then
                    Globals.ThisAddIn.Application.Cells(1, rowIndex).select()
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=rowIndex, Criteria1:=RGB(R, G, B), Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)
                End If


            Catch ex As Exception
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' Selecting A1 moves the cursor off the last highlighted cell before the form closes.
            Globals.ThisAddIn.Application.Range("A1:A1").Select()

            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndProgressBar()
            ' Disposing ends the dialog after a finished run. On an error the outer Catch restores
            ' settings but leaves the form open.
            Me.Dispose()

        Catch ex As Exception
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndProgressBar()
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Btn_SelectColor_Click(sender As System.Object, e As System.EventArgs) Handles Btn_SelectColor.Click
        Try
            ' Cancelling the colour dialog keeps the previous colour.
            If ColorDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ' ToWin32 gives the colour with red in the low byte. Pure red gives 255, which
                ' splits into R = 255, G = 0, B = 0. Pure blue gives 16711680, which splits into R
                ' = 0, G = 65280 Mod 256 = 0, B = 255.
                intResult = System.Drawing.ColorTranslator.ToWin32(ColorDialog1.Color)
            Else : Exit Sub
            End If
            Try
                R = intResult Mod 256
                G = intResult \ 256 Mod 256
                B = intResult \ 65536 Mod 256
                PictureBox1.BackColor = System.Drawing.Color.FromArgb(R, G, B)

            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_SelectFilter_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectFilter.CheckedChanged
        Try
            ' The filter choices are limited to the currently checked columns. If none is checked,
            ' setting SelectedIndex to 0 throws and the box stays visible but empty.
            If Chk_SelectFilter.Checked = True Then
                Cbo_FilterOn.Visible = True
                Cbo_FilterOn.Items.Clear()
                For i As Integer = 0 To Chkl_NumericCols.CheckedItems.Count - 1
                    Cbo_FilterOn.Items.Add(Chkl_NumericCols.CheckedItems(i).ToString)
                Next
                Cbo_FilterOn.SelectedIndex = 0
            ElseIf Chk_SelectFilter.Checked = False Then
                Cbo_FilterOn.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Rb_SelectedRange_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
        Try
            ' Range mode hides the filter controls because the cell-colour filter is only applied
            ' in column mode.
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

    Private Sub Rb_SelectedColumn_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SelectedColumn.CheckedChanged
        Try
            ' Column mode shows the checklist and the filter controls, and hides the range boxes.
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

    Private Sub Chkl_NumericCols_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles Chkl_NumericCols.SelectedIndexChanged

        Try
            ' Rebuilds the filter choices whenever the list selection changes, so they follow the
            ' checked columns while filtering is on.
            Cbo_FilterOn.Items.Clear()
            If Chk_SelectFilter.Checked = True Then
                For i As Integer = 0 To Chkl_NumericCols.CheckedItems.Count - 1
                    Cbo_FilterOn.Items.Add(Chkl_NumericCols.CheckedItems(i).ToString)
                Next
                Cbo_FilterOn.SelectedIndex = 0
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        ' Each product mode opens its own help file. Pro mode also uses a different topic page.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "FunctionErrors.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "FunctionErrors.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "HighlightFunctionErrors.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FunctionErrors.html")
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        Dim quickInfo As New Frm_TipOftheDay : quickInfo.ShowDialog() : Exit Sub
    End Sub
    ''' <summary>
    ''' Runs the same checks and highlighting as the OK handler, for every worksheet named in
    ''' eLambda_WorksheetNames inside every workbook named in eLambda_WorkbookNames. Each processed
    ''' sheet's workbook is saved.
    ''' </summary>
    Private Sub eLambda_Highlights_FunctionError_Function()

        Try

            If Rb_SelectedRange.Checked = True Then
                If Txt_RangeFrom.Text = "" Or Txt_RangeTo.Text = "" Then
                    MessageBox.Show("Please select/enter range to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            ElseIf Rb_SelectedColumn.Checked = True Then
                If Chkl_NumericCols.CheckedItems.Count = 0 Then
                    MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            STartProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The checked columns are read once and reused for every workbook and sheet.
            Dim ColumnList As System.Collections.ArrayList = New System.Collections.ArrayList
            For i As Integer = 0 To Chkl_NumericCols.Items.Count - 1
                If Chkl_NumericCols.GetItemChecked(i) = True Then
                    ColumnList.Add(Chkl_NumericCols.Items.Item(i).ToString)
                End If
            Next
            ' Workbooks are addressed by window caption. If activation fails, that workbook is
            ' skipped.
            For k As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim StrName As String = eLambda_WorkbookNames(k).ToString
                Try
                    Globals.ThisAddIn.Application.Windows(StrName & "").Activate()
                Catch ex As Exception
                    Continue For
                End Try

                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim Check1 As New System.Collections.ArrayList
                ' Sheet names of the activated workbook are gathered so that listed worksheets it
                ' lacks are skipped and not selected.
                For Each sheet In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                    Check1.Add(sheet.Name)
                Next

                For selectedItem As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim StrArray1 As String = eLambda_WorksheetNames(selectedItem).ToString
                    If Not Check1.Contains(StrArray1) Then
                        Continue For
                    End If
                    ' Shows a progress message naming the sheet being processed.
                    WINCER_PF.processThread.Show("Loading " & Chr(34) & StrArray1 & Chr(34) & " Results...Please Wait")
                    tabname = StrArray1 & "$"
                    Dim strArray As String = Nothing
                    Dim SelectedColumn As String = Nothing
                    Dim rowIndex As Integer = 0
                    SelectedColumn = StrArray1

                    ' The target sheet is selected here, so the column-mode range built below
                    ' refers to this sheet without selecting it again.
                    Globals.ThisAddIn.Application.Worksheets.Item(SelectedColumn).Select()
                    Dim Rowcount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                    Try
                        ' Range mode uses the same address on every sheet, so cells in the same
                        ' positions are checked in each workbook.
                        If Rb_SelectedRange.Checked = True Then
                            Try
                                Dim hjk As Integer = 0
                                SelectedColumn = Globals.ThisAddIn.Application.ActiveSheet.Name
                                RangeFrom = Txt_RangeFrom.Text
                                RangeTo = Txt_RangeTo.Text
                                Try
                                    For Each x As Excel.Range In Globals.ThisAddIn.Application.Range(RangeFrom & ":" & RangeTo & "").Cells

                                        If Globals.ThisAddIn.Application.WorksheetFunction.IsError(x) Then
                                            hjk = hjk + 1
                                            x.Select()
                                            With Globals.ThisAddIn.Application.Selection.Interior
                                                .Pattern = Excel.XlPattern.xlPatternSolid
                                                .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                                .Color = intResult
                                                R = intResult Mod 256
                                                G = intResult \ 256 Mod 256
                                                B = intResult \ 65536 Mod 256
                                                .TintAndShade = 0
                                                .PatternTintAndShade = 0
                                            End With
                                        End If
                                    Next
                                Catch ex As Exception
                                End Try
                            Catch ex As Exception
                            End Try
                        ElseIf Rb_SelectedColumn.Checked = True Then
                            Dim hjk As Integer = 0

                            For d = 0 To ColumnList.Count - 1
                                strArray = ColumnList(d).ToString
                                ' Header lookup is repeated on each sheet, because the same column
                                ' name can sit in a different position in each workbook.
                                Dim i = Globals.ThisAddIn.Application.WorksheetFunction.Match(strArray, Globals.ThisAddIn.Application.Sheets(SelectedColumn).Rows(1), 0)
                                If Chk_SelectFilter.Checked = True Then
                                    If strArray = Cbo_FilterOn.SelectedItem.ToString Then
                                        rowIndex = Globals.ThisAddIn.Application.WorksheetFunction.Match(strArray, Globals.ThisAddIn.Application.Sheets(SelectedColumn).Rows(1), 0)
                                    End If
                                End If
                                Dim Rng As Excel.Range

                                Rng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, i), Globals.ThisAddIn.Application.Cells(Rowcount, i))
                                Rng.Select()
                                For Each x As Excel.Range In CType(Globals.ThisAddIn.Application.Selection, Excel.Range)

                                    If Globals.ThisAddIn.Application.WorksheetFunction.IsError(x) Then
                                        hjk = hjk + 1

                                        x.Select()
                                        With Globals.ThisAddIn.Application.Selection.Interior
                                            .Pattern = Excel.XlPattern.xlPatternSolid
                                            .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                            .Color = intResult
                                            R = intResult Mod 256
                                            G = intResult \ 256 Mod 256
                                            B = intResult \ 65536 Mod 256
                                            .TintAndShade = 0
                                            .PatternTintAndShade = 0
                                        End With

                                    End If

                                Next

                            Next

                        End If
                        ' Filter setup works as in the single-sheet path. Any failure on a sheet
                        ' is swallowed, and processing moves on to the next sheet with no message.
                        If Chk_SelectFilter.Checked = True Then
                            Globals.ThisAddIn.Application.Cells(1, rowIndex).select()
                            Globals.ThisAddIn.Application.Selection.AutoFilter()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=rowIndex, Criteria1:=RGB(R, G, B), Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)
                        End If


                    Catch ex As Exception
                    End Try
                    Globals.ThisAddIn.Application.Range("A1:A1").Select()
                    ' The progress bar is ended and the workbook saved after every sheet, so
                    ' finished sheets are kept even if a later sheet fails.
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                ' A last save follows the sheet loop for each activated workbook.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next

        Catch ex As Exception
        End Try
        ' Close, the progress bar and Excel's settings are handled after the Try block, so they
        ' run even when the workbook loop fails part way through.
        Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

End Class

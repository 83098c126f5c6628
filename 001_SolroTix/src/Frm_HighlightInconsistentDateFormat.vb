' Lets the user tick date columns of the active worksheet and fills with one colour each cell
' whose number format differs from a reference format, then can filter the sheet by that colour.
' Load fills the column checklist from the global date-field list and sets a default swatch
' colour. The colour picker replaces the shared intResult, which the OK handler reads while
' scanning each ticked column. The reference format comes from one of three radio modes: row 2 of
' the column, a cell the user names, or a format picked from a list. When eLambda_Status is
' "True", OK hands over to a routine that repeats the same scan over listed worksheets in each
' listed workbook and saves them. Option Compare Text makes each = comparison of strings here
' case-insensitive, including the number-format tests and the filter-column match.
Option Compare Text
Imports Microsoft.Office.Interop
Imports Wincer_GRD.eCAATGridView
Imports Microsoft.Office.Tools.Excel

Public Class Frm_HighlightInconsistentDateFormat
    ''' <summary>
    ''' Highlight colour as a packed Win32 value (red + green*256 + blue*65536). Load sets it, the
    ''' colour dialog replaces it, and it is written to Interior.Color of each flagged cell.
    ''' </summary>
    Dim intResult As Long
    ''' <summary>
    ''' Red, green and blue parts split out of intResult. They are recomputed while highlighting so
    ''' that RGB(R, G, B) in the colour filter rebuilds the same packed value.
    ''' </summary>
    Dim R As Long, G As Long, B As Long
    ''' <summary>
    ''' Cp receives the active workbook's name when the form loads.
    ''' </summary>
    Dim RangeFrom As String = Nothing, RangeTo As String = Nothing, Cp As String = Nothing
    Private Sub Frm_HighlightInconsistentDateFormat_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
        End If

        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Inconsistent Date Format"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Inconsistent Date Format"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Inconsistent Date Format"
        Else
            QuickTip = "Inconsistent Date Format"
        End If

        Try
            Stylize(Me)
            Dim i As Integer
            ' Both global field lists must hold entries. If either is empty, the form disposes
            ' itself after telling the user why, and returns before the checklist is filled.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                MyBase.Dispose()
                Application.DoEvents()
                Exit Sub
            End If
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                MyBase.Dispose()
                Application.DoEvents()
                Exit Sub
            End If
            ' The list is cleared first, so it holds exactly the current gCFDate entries in their
            ' stored order.
            Chkl_NumericCols.Items.Clear()
            For i = 0 To gCFDate.Count - 1
                Chkl_NumericCols.Items.Add(gCFDate(i))
            Next
            Try
                ' The default 65535 splits as R = 65535 Mod 256 = 255, G = 65535 \ 256 Mod 256 =
                ' 255 and B = 65535 \ 65536 Mod 256 = 0. That gives a yellow swatch until the user
                ' picks another colour.
                intResult = 65535
                R = intResult Mod 256
                G = intResult \ 256 Mod 256
                B = intResult \ &H10000 Mod 256
                PictureBox1.BackColor = System.Drawing.Color.FromArgb(R, G, B)
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try
        ' Index 0 is the starting format choice. In specific-format mode, OK refuses to run while
        ' the placeholder item is still selected.
        Me.cb_SelectFormat.SelectedIndex = 0
        Try
            Dim Getcurrentrange As String
            Getcurrentrange = Globals.ThisAddIn.Application.Selection.Address
            Getcurrentrange = Getcurrentrange.Replace("$", "")

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Ticking or clearing this box ticks or clears every date column through the shared helpers.
    ''' </summary>
    Private Sub chk_SelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chk_SelectAll.CheckedChanged
        If chk_SelectAll.Checked = True Then
            SelectAll(Chkl_NumericCols)
        Else
            UnSelectAll(Chkl_NumericCols)
        End If
    End Sub
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        ' Cancel clears the template-modified flag, closes the form, and leaves Excel with screen
        ' updating and alerts turned on.
        SavedTemplate_ModifiedStatus = "False"
        Try
            MyBase.Close()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Btn_SelectColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectColor.Click
        Try
            ' Cancelling the dialog returns early and leaves intResult and the swatch as they
            ' were.
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                ' ToWin32 packs red in the low byte, green next and blue above. Pure blue (0, 0,
                ' 255) gives 16711680, which the lines below split back to R = 0, G = 0, B = 255.
                intResult = ColorTranslator.ToWin32(ColorDialog1.Color)
            Else
                Exit Sub
            End If
            Try

                R = intResult Mod 256
                G = intResult \ 256 Mod 256
                B = intResult \ &H10000 Mod 256
                PictureBox1.BackColor = System.Drawing.Color.FromArgb(R, G, B)

            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub


    Private Sub Chk_SelectFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectFilter.CheckedChanged
        Try
            ' Switching filtering on rebuilds the filter choices from the ticked date columns;
            ' switching it off only hides the list.
            If Chk_SelectFilter.Checked = True Then
                Cbo_FilterOn.Visible = True
                Cbo_FilterOn.Items.Clear()
                For i = 0 To Chkl_NumericCols.CheckedItems.Count - 1
                    Cbo_FilterOn.Items.Add(Chkl_NumericCols.CheckedItems.Item(i).ToString())
                Next
                ' If no column is ticked, index 0 is out of range and throws. The catch then
                ' leaves the list visible but empty.
                Cbo_FilterOn.SelectedIndex = 0
            ElseIf Chk_SelectFilter.Checked = False Then
                Cbo_FilterOn.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the filter choices in step with the ticked columns while filtering is on. The list is
    ''' cleared in either case. The ItemCheck handler also calls this after a tick changes.
    ''' </summary>
    Private Sub Chkl_NumericCols_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Chkl_NumericCols.SelectedIndexChanged
        Try
            Cbo_FilterOn.Items.Clear()
            If Chk_SelectFilter.Checked = True Then
                For i = 0 To Chkl_NumericCols.CheckedItems.Count - 1
                    Cbo_FilterOn.Items.Add(Chkl_NumericCols.CheckedItems.Item(i).ToString())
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

    ''' <summary>
    ''' The topic page is the same for every edition; only the help file changes. The flags are
    ''' tested in the order BI, TS, Pro, and otherwise the default file is used.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "InconsistentDateFormat.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "InconsistentDateFormat.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "InconsistentDateFormat.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "InconsistentDateFormat.html")
        End If
    End Sub

    ''' <summary>
    ''' Default mode hides the address and format inputs, because the reference format is read from
    ''' row 2 of each ticked column.
    ''' </summary>
    Private Sub rb_DefaultFirstCell_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_DefaultFirstCell.CheckedChanged
        If rb_DefaultFirstCell.Checked = True Then
            lbl_CellAddress.Visible = False
            txt_CellAddress.Visible = False
            lbl_SelectFormat.Visible = False
            cb_SelectFormat.Visible = False
            Label6.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Select-cell mode shows the address box. The named cell's format becomes the reference for
    ''' every ticked column.
    ''' </summary>
    Private Sub rb_SelectCell_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SelectCell.CheckedChanged
        If rb_SelectCell.Checked = True Then
            lbl_CellAddress.Visible = True
            txt_CellAddress.Visible = True
            lbl_SelectFormat.Visible = False
            cb_SelectFormat.Visible = False
            Label6.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the active sheet accepts reference as a range address. On Error Resume
    ''' Next turns a failed Range lookup into a nonzero Err.Number instead of an exception, so an
    ''' address Excel rejects yields False.
    ''' </summary>
    Function checkIfRangeExists(ByVal reference As String) As Boolean
        checkIfRangeExists = False
        On Error Resume Next
        Dim sp As Excel.Range
        sp = Globals.ThisAddIn.Application.ActiveSheet.Range(reference)
        If Err.Number > 0 Then
        Else
            checkIfRangeExists = True
        End If
    End Function

    Private Sub txt_CellAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_CellAddress.TextChanged
        ' Editing the address removes the invalid-address mark that OK may have set.
        ErrorProvider1.Clear()
    End Sub
    Private Sub rb_SpecificFormat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_SpecificFormat.CheckedChanged
        ' Specific-format mode shows the format list. The chosen text is compared with each cell's
        ' local format string.
        If rb_SpecificFormat.Checked = True Then
            lbl_SelectFormat.Visible = True
            cb_SelectFormat.Visible = True
            lbl_CellAddress.Visible = False
            txt_CellAddress.Visible = False
            Label6.Visible = True
        End If
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' On the lambda path this handler does nothing else, because the called routine repeats
        ' all the checks below.
        If eLambda_Status = "True" Then
            eLambda_HighlightsInconsistentDateFormat_Function()
            Exit Sub
        End If
        Try
            If Chkl_NumericCols.CheckedItems.Count = 0 Then
                MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The address is tested against the active sheet before any work starts, so a bad
            ' address only sets an error mark beside the box.
            If rb_SelectCell.Checked = True Then
                If txt_CellAddress.Text = "" Then
                    MessageBox.Show("Enter the cell address.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ErrorProvider1.Clear()
                    Dim chkCellAdd As Boolean
                    chkCellAdd = checkIfRangeExists(txt_CellAddress.Text)
                    If chkCellAdd = False Then
                        ErrorProvider1.SetError(txt_CellAddress, "The Cell Address is invalid.")
                        Exit Sub
                    End If
                End If
            End If
            If rb_SpecificFormat.Checked = True Then
                If cb_SelectFormat.SelectedItem = "-----Select Date Format-----" Then
                    MessageBox.Show("Select the specific date format.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            Try
                ' This runs after validation, so the selected saved-template row is removed only
                ' when the task goes ahead.
                If SavedTemplate_UpdateStatus = "True" Then
                    SavedTemplate_ModifiedStatus = "True"
                    Delete_SavedTemplate_SelectedRow()
                End If
            Catch ex As Exception
            End Try
            ' Screen updating and alerts stay off for the run. The early exits below and the
            ' normal end turn them back on.
            STartProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Ticked columns are collected by list index, which also fixes the order in which they
            ' are scanned.
            Dim alDateCols As New ArrayList
            For i = 0 To Chkl_NumericCols.Items.Count - 1
                If Chkl_NumericCols.GetItemChecked(i) = True Then
                    alDateCols.Add(Chkl_NumericCols.Items.Item(i).ToString)
                End If
            Next
            Dim strDateCol As String = Nothing, tabname As String = Nothing
            Dim intFilterColNo As Integer = 0
            ' The active tab's name is captured so that the Sheets and Worksheets lookups, and the
            ' re-select before each column, all target the same sheet.
            tabname = Globals.ThisAddIn.Application.ActiveSheet.Name
            Globals.ThisAddIn.Application.Worksheets(tabname).Select()
            Dim RowCount
            ' The used range's row count bounds the range that is selected for each column.
            RowCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            Try
                Dim iStartRow As Integer = 0
                For icol = 0 To alDateCols.Count - 1
                    strDateCol = alDateCols(icol).ToString
                    Dim lColumn
                    ' Match looks up the header text in row 1 and returns its 1-based column
                    ' number. If the header is missing, the error reaches the enclosing Catch,
                    ' which skips the remaining columns and the filter step but still runs the
                    ' restore lines after it.
                    lColumn = Globals.ThisAddIn.Application.WorksheetFunction.Match(strDateCol, Globals.ThisAddIn.Application.Sheets(tabname).Rows(1), 0)

                    ' Only the column chosen in the filter list sets intFilterColNo, which the
                    ' colour filter uses after the loop.
                    If Chk_SelectFilter.Checked = True Then
                        If strDateCol = Convert.ToString(Cbo_FilterOn.SelectedItem) Then
                            intFilterColNo = Globals.ThisAddIn.Application.WorksheetFunction.Match(strDateCol, Globals.ThisAddIn.Application.Sheets(tabname).Rows(1), 0)
                        End If
                    End If
                    If rb_DefaultFirstCell.Checked = True Then

                        ' The reference cell must hold a date. Otherwise the run stops with the
                        ' progress bar ended and the settings restored, leaving earlier columns
                        ' coloured and the form open.
                        If IsDate(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, lColumn).Value) = False Then
                            EndPrb()
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            MessageBox.Show("The Default cell does not have the Date value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    ElseIf rb_SelectCell.Checked = True Then
                        If IsDate(Globals.ThisAddIn.Application.ActiveSheet.Range(txt_CellAddress.Text).Value) = False Then
                            EndPrb()
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            MessageBox.Show("The Selected cell does not have the Date value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If

                    Dim strSelRange1 As String
                    Globals.ThisAddIn.Application.Worksheets(tabname).Select()
                    ' Unqualified Range and Cells refer to the active sheet, which is why the tab
                    ' is selected again just before them.
                    Dim c2 As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, lColumn), Globals.ThisAddIn.Application.Cells(RowCount, lColumn))
                    strSelRange1 = c2.Select()
                    Dim intmaxrow As Integer = 0
                    Dim strFormat As String = ""
                    ' The used range's row count is taken as the last row to scan.
                    intmaxrow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    ' Default mode: row 2 sets the reference, so the scan starts at row 3. If row
                    ' 2 is "dd-mm-yyyy" and row 5 is "m/d/yyyy", row 5 is filled and rows matching
                    ' row 2 are skipped.
                    If rb_DefaultFirstCell.Checked = True Then
                        Try
                            strFormat = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, lColumn).NumberFormat
                        Catch ex As Exception
                        End Try
                        Try
                            For iRows = 3 To intmaxrow
                                If Globals.ThisAddIn.Application.ActiveSheet.Cells(iRows, lColumn).NumberFormat = strFormat Then
                                    Continue For
                                Else
                                    ' Each mismatching cell is selected and filled through
                                    ' Selection.Interior with a solid pattern in the intResult
                                    ' colour, and tint and pattern tint are reset to 0.
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(iRows, lColumn).Select()
                                    With Globals.ThisAddIn.Application.Selection.Interior
                                        .Pattern = Excel.XlPattern.xlPatternSolid
                                        .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                        .Color = intResult
                                        R = intResult Mod 256
                                        G = intResult \ 256 Mod 256
                                        B = intResult \ &H10000 Mod 256
                                        .TintAndShade = 0
                                        .PatternTintAndShade = 0
                                    End With
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    ElseIf rb_SelectCell.Checked = True Then
                        ' Select-cell mode: one named cell supplies the reference for all columns,
                        ' so the scan includes row 2.
                        Dim strCellAdd As String = ""
                        Try
                            strCellAdd = txt_CellAddress.Text
                            strFormat = Globals.ThisAddIn.Application.ActiveSheet.Range(strCellAdd).NumberFormat
                        Catch ex As Exception
                        End Try
                        Try
                            For iRows = 2 To intmaxrow
                                If Globals.ThisAddIn.Application.ActiveSheet.Cells(iRows, lColumn).NumberFormat = strFormat Then
                                    Continue For
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(iRows, lColumn).Select()
                                    With Globals.ThisAddIn.Application.Selection.Interior
                                        .Pattern = Excel.XlPattern.xlPatternSolid
                                        .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                        .Color = intResult
                                        R = intResult Mod 256
                                        G = intResult \ 256 Mod 256
                                        B = intResult \ &H10000 Mod 256
                                        .TintAndShade = 0
                                        .PatternTintAndShade = 0
                                    End With
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    ElseIf rb_SpecificFormat.Checked = True Then
                        Try
                            ' The reference is the chosen list text with upper-case M lowered to
                            ' m.
                            strFormat = cb_SelectFormat.SelectedItem.ToString.Replace("M", "m")
                        Catch ex As Exception
                        End Try
                        Try
                            For iRows = 2 To intmaxrow
                                Dim strFormat1 = ""
                                ' The cell's local format is compared after the bracketed prefix
                                ' and a trailing ";@" are removed. For example,
                                ' "[$-14009]dd/mm/yyyy;@" compares as "dd/mm/yyyy".
                                strFormat1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(iRows, lColumn).NumberFormatLocal
                                strFormat1 = strFormat1.Replace("[$-14009]", "")
                                strFormat1 = strFormat1.Replace(";@", "")
                                If strFormat1 = strFormat Then
                                    Continue For
                                Else
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(iRows, lColumn).Select()
                                    With Globals.ThisAddIn.Application.Selection.Interior
                                        .Pattern = Excel.XlPattern.xlPatternSolid
                                        .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                        .Color = intResult
                                        R = intResult Mod 256
                                        G = intResult \ 256 Mod 256
                                        B = intResult \ &H10000 Mod 256
                                        .TintAndShade = 0
                                        .PatternTintAndShade = 0
                                    End With
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    End If
                Next
                ' The filter is applied once, after all ticked columns are coloured.
                If Chk_SelectFilter.Checked = True Then
                    Globals.ThisAddIn.Application.Cells(1, intFilterColNo).Select()
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    ' The filter range starts at column A, so the Match column number is also the
                    ' AutoFilter field number. RGB(R, G, B) rebuilds intResult; for the default it
                    ' gives 255 + 255*256 + 0*65536 = 65535. Only rows whose cell in that column
                    ' has that fill stay visible.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=intFilterColNo, Criteria1:=RGB(R, G, B), Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)
                End If
            Catch ex As Exception

            End Try
            ' Selecting A1 leaves a single-cell selection instead of the last highlighted cell.
            Globals.ThisAddIn.Application.Range("A1:A1").Select()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            EndProgressBar()
            ' A completed run ends the progress bar, restores the Excel settings and disposes the
            ' form.
            MyBase.Dispose()
        Catch ex As Exception

        End Try
    End Sub
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and disposed when it closes.
        Using Obj As New Frm_TipOftheDay
            Obj.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' Repeats OK's checks, then activates each named workbook's window. For each listed worksheet
    ''' found in that workbook it runs the same per-column scan and filter, saves after each sheet,
    ''' and saves again after each workbook.
    ''' </summary>
    Private Sub eLambda_HighlightsInconsistentDateFormat_Function()
        Try
            If Chkl_NumericCols.CheckedItems.Count = 0 Then
                MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If rb_SelectCell.Checked = True Then
                If txt_CellAddress.Text = "" Then
                    MessageBox.Show("Enter the cell address.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    ErrorProvider1.Clear()
                    Dim chkCellAdd As Boolean
                    chkCellAdd = checkIfRangeExists(txt_CellAddress.Text)
                    If chkCellAdd = False Then
                        ErrorProvider1.SetError(txt_CellAddress, "The Cell Address is invalid.")
                        Exit Sub
                    End If
                End If
            End If
            If rb_SpecificFormat.Checked = True Then
                If cb_SelectFormat.SelectedItem = "-----Select Date Format-----" Then
                    MessageBox.Show("Select the specific date format.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            STartProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim alDateCols As New ArrayList
            For i = 0 To Chkl_NumericCols.Items.Count - 1
                If Chkl_NumericCols.GetItemChecked(i) = True Then
                    alDateCols.Add(Chkl_NumericCols.Items.Item(i).ToString)
                End If
            Next
            'To Highlight Data in All Worksheets
            For w = 0 To eLambda_WorkbookNames.Count - 1
                ' Names are used as window captions through Windows(wb). A failed activation skips
                ' only that workbook.
                Dim wb As String = eLambda_WorkbookNames(w).ToString
                Try
                    ' If the window cannot be activated, this workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(wb).Activate
                Catch ex As Exception
                    Continue For
                End Try

                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                ' The activated workbook's sheet names are gathered so that listed sheets it lacks
                ' can be skipped. ArrayList.Contains matches exactly and ignores Option Compare
                ' Text.
                Dim sheetnamewb As New ArrayList
                Try
                    For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        sheetnamewb.Add(ws.Name) 'Available WS in Active WB
                    Next
                Catch ex As Exception
                End Try
                For i = 0 To eLambda_WorksheetNames.Count - 1
                    Dim ws As String = eLambda_WorksheetNames(i).ToString
                    ' A missing sheet jumps to Nextloop, which still ends the progress bar and
                    ' saves the workbook.
                    If sheetnamewb.Contains(ws) = False Then
                        GoTo Nextloop
                    End If
                    ' A per-sheet wait message names the worksheet being processed.
                    WINCER_PF.processThread.Show("Loading """ & ws & """ Results...Please Wait")
                    ' tabname gets the sheet name with "$" appended. The lookups below use
                    ' tabname1, the bare name.
                    tabname = ws & "$"
                    Dim strDateCol As String = Nothing
                    Dim tabname1 As String = Nothing
                    Dim intFilterColNo As Integer = 0
                    ' Columns are looked up on the listed sheet in the activated
                    ' workbook.
                    tabname1 = ws
                    ' Selecting the sheet makes ActiveSheet, and the unqualified Cells and Range
                    ' calls, refer to it for this sheet's scan.
                    Globals.ThisAddIn.Application.Worksheets(tabname1).Select()
                    Dim RowCount
                    RowCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                    Try
                        Dim iStartRow As Integer = 0
                        For icol = 0 To alDateCols.Count - 1
                            strDateCol = alDateCols(icol).ToString
                            Dim lColumn
                            ' A header missing on this sheet raises an error caught for this sheet
                            ' only. The remaining columns and the filter step are skipped, and the
                            ' loop moves to the next listed sheet.
                            lColumn = Globals.ThisAddIn.Application.WorksheetFunction.Match(strDateCol, Globals.ThisAddIn.Application.Sheets(tabname1).Rows(1), 0)

                            If Chk_SelectFilter.Checked = True Then
                                If strDateCol = Convert.ToString(Cbo_FilterOn.SelectedItem) Then
                                    intFilterColNo = Globals.ThisAddIn.Application.WorksheetFunction.Match(strDateCol, Globals.ThisAddIn.Application.Sheets(tabname1).Rows(1), 0)
                                End If
                            End If
                            If rb_DefaultFirstCell.Checked = True Then

                                ' This exit leaves the whole routine. Sheets and workbooks already
                                ' coloured and saved stay that way, and the form stays open.
                                If IsDate(Globals.ThisAddIn.Application.ActiveSheet.Cells(2, lColumn).Value) = False Then
                                    EndPrb()
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    MessageBox.Show("The Default cell does not have the Date value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            ElseIf rb_SelectCell.Checked = True Then
                                If IsDate(Globals.ThisAddIn.Application.ActiveSheet.Range(txt_CellAddress.Text).Value) = False Then
                                    EndPrb()
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    MessageBox.Show("The Selected cell does not have the Date value.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                            End If

                            Dim strSelRange1 As String
                            Globals.ThisAddIn.Application.Worksheets(tabname1).Select()
                            Dim c2 As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, lColumn), Globals.ThisAddIn.Application.Cells(RowCount, lColumn))
                            strSelRange1 = c2.Select()
                            Dim intmaxrow As Integer = 0
                            Dim strFormat As String = ""
                            intmaxrow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                            ' Same three reference modes as the single-sheet path, applied to the
                            ' currently selected sheet.
                            If rb_DefaultFirstCell.Checked = True Then
                                Try
                                    strFormat = Globals.ThisAddIn.Application.ActiveSheet.Cells(2, lColumn).NumberFormat
                                Catch ex As Exception
                                End Try
                                Try
                                    ' As in default mode above, row 2 is the reference, so rows 3
                                    ' onward are compared with its NumberFormat.
                                    For iRows = 3 To intmaxrow
                                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(iRows, lColumn).NumberFormat = strFormat Then
                                            Continue For
                                        Else
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(iRows, lColumn).Select()
                                            With Globals.ThisAddIn.Application.Selection.Interior
                                                .Pattern = Excel.XlPattern.xlPatternSolid
                                                .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                                .Color = intResult
                                                R = intResult Mod 256
                                                G = intResult \ 256 Mod 256
                                                B = intResult \ &H10000 Mod 256
                                                .TintAndShade = 0
                                                .PatternTintAndShade = 0
                                            End With
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            ElseIf rb_SelectCell.Checked = True Then
                                Dim strCellAdd As String = ""
                                Try
                                    strCellAdd = txt_CellAddress.Text
                                    strFormat = Globals.ThisAddIn.Application.ActiveSheet.Range(strCellAdd).NumberFormat
                                Catch ex As Exception
                                End Try
                                Try
                                    ' The named address is read on each processed sheet in turn,
                                    ' so its format may differ from sheet to sheet.
                                    For iRows = 2 To intmaxrow
                                        If Globals.ThisAddIn.Application.ActiveSheet.Cells(iRows, lColumn).NumberFormat = strFormat Then
                                            Continue For
                                        Else
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(iRows, lColumn).Select()
                                            With Globals.ThisAddIn.Application.Selection.Interior
                                                .Pattern = Excel.XlPattern.xlPatternSolid
                                                .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                                .Color = intResult
                                                R = intResult Mod 256
                                                G = intResult \ 256 Mod 256
                                                B = intResult \ &H10000 Mod 256
                                                .TintAndShade = 0
                                                .PatternTintAndShade = 0
                                            End With
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            ElseIf rb_SpecificFormat.Checked = True Then
                                Try
                                    strFormat = cb_SelectFormat.SelectedItem.ToString.Replace("M", "m")
                                Catch ex As Exception
                                End Try
                                Try
                                    ' The local format is compared after the same prefix and ";@"
                                    ' stripping as on the single-sheet path.
                                    For iRows = 2 To intmaxrow
                                        Dim strFormat1 = ""
                                        strFormat1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(iRows, lColumn).NumberFormatLocal
                                        strFormat1 = strFormat1.Replace("[$-14009]", "")
                                        strFormat1 = strFormat1.Replace(";@", "")
                                        If strFormat1 = strFormat Then
                                            Continue For
                                        Else
                                            Globals.ThisAddIn.Application.ActiveSheet.Cells(iRows, lColumn).Select()
                                            With Globals.ThisAddIn.Application.Selection.Interior
                                                .Pattern = Excel.XlPattern.xlPatternSolid
                                                .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                                .Color = intResult
                                                R = intResult Mod 256
                                                G = intResult \ 256 Mod 256
                                                B = intResult \ &H10000 Mod 256
                                                .TintAndShade = 0
                                                .PatternTintAndShade = 0
                                            End With
                                        End If
                                    Next
                                Catch ex As Exception

                                End Try
                            End If
                        Next
                        ' The colour filter is applied per sheet, using the column number found on
                        ' that sheet.
                        If Chk_SelectFilter.Checked = True Then
                            Globals.ThisAddIn.Application.Cells(1, intFilterColNo).Select()
                            Globals.ThisAddIn.Application.Selection.AutoFilter()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=intFilterColNo, Criteria1:=RGB(R, G, B), Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)
                        End If
                    Catch ex As Exception

                    End Try
                    Globals.ThisAddIn.Application.Range("A1:A1").Select()
' Nextloop is reached both after a processed sheet and when a listed sheet is missing from the
' workbook.
Nextloop:
                    ' The progress bar is ended after each listed sheet, including skipped ones.
                    EndProgressBar()
                    Try
                        ' A failed save is ignored and processing continues with the next sheet.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                    Catch ex As Exception
                    End Try
                Next
                Try
                    ' The workbook is saved again once all its listed sheets are done.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Catch ex As Exception
                End Try
            Next
            ' The form closes before the progress bar ends and before screen updating and alerts
            ' are turned back on.
            MyBase.Close()
            EndProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception

        End Try
    End Sub
End Class

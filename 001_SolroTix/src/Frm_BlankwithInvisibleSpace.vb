' Highlights worksheet cells that are empty or hold nothing but ASCII spaces, fills them with a
' colour chosen on the form, and can then apply an AutoFilter by that cell colour. The colour
' lives in intResult in Excel's packed form, and R, G and B are split from it so the preview box
' and the RGB filter criterion use the same colour the fill used. The OK handler works on the
' active sheet, either over its whole used range or over the checked header columns. When
' eLambda_Status is "True" it hands off to eLambda_CellWithSpaces_Function, which repeats the same
' steps for each listed workbook and sheet it can find and saves them. Option Compare Text makes =
' string comparisons case-insensitive, so the header names compared between the checklist and the
' filter list match regardless of case.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.Windows.Forms
Imports Microsoft.Office.Tools.Excel
Imports System.Text.RegularExpressions
Imports Microsoft.Office.Interop

Public Class Frm_BlankwithInvisibleSpace
    ''' <summary>
    ''' Highlight colour packed as R + G*256 + B*65536, the layout used by both
    ''' ColorTranslator.ToWin32 and Excel's Interior.Color. Load and the colour button set it, and
    ''' every paint step writes it unchanged into the cell fill.
    ''' </summary>
    Private intResult As Long
    ''' <summary>
    ''' Byte components of intResult. They are recomputed beside each paint so that RGB(R, G, B),
    ''' the filter criterion, rebuilds exactly the colour that was filled.
    ''' </summary>
    Private R As Long
    Private G As Long
    Private B As Long
    Dim Cp As String = Nothing

    ''' <summary>
    ''' Prepares the form: styles it, stops early when gCFAllFields is empty, sets the default
    ''' colour and its preview, and passes the column checklist to AddGroupByFieldsPre.
    ''' </summary>
    Private Sub Frm_BlankwithInvisibleSpace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
        End If
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Cells with Space(s)"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Cells with Space(s)"
        Else
            QuickTip = "Cells with Space(s)"
        End If

        Try

            Call Stylize(Me)

            ' With no fields the form is disposed and Load returns at once, so neither the colour
            ' preview nor the checklist is set up.
            If gCFAllFields.Count = 0 Then
                System.Windows.Forms.MessageBox.Show("No fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Return
            End If
            ' The checklist is emptied first so it holds only what AddGroupByFieldsPre adds next.
            Me.chkl_NumericCols.Items.Clear()
            Try
                ' Default colour. Tracing the split: R = 65535 Mod 256 = 255, G = (65535 \ 256)
                ' Mod 256 = 255, B = (65535 \ 65536) Mod 256 = 0. The preview therefore shows
                ' FromArgb(255, 255, 0), yellow. Integer division binds tighter than Mod, so no
                ' parentheses are needed.
                intResult = 65535
                R = intResult Mod 256
                G = intResult \ 256 Mod 256
                B = intResult \ 65536 Mod 256
                PictureBox1.BackColor = Color.FromArgb(R, G, B)
            Catch ex As Exception
            End Try
            Call AddGroupByFieldsPre(Me.chkl_NumericCols)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the Select All box onto every item of the column checklist.
    ''' </summary>
    Private Sub chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Me.Chk_SelectAll.Checked = True Then
            Call SelectAll(Me.chkl_NumericCols)
        Else
            Call UnSelectAll(Me.chkl_NumericCols)
        End If
    End Sub

    ''' <summary>
    ''' Marks the saved template as not modified, closes the form and turns Excel screen updating
    ''' and alerts back on.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Try
            Me.Close()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the highlight on the active sheet. Screen updating and alerts are off during the run,
    ''' and lines at the end of this method restore them on both the normal and the error path.
    ''' </summary>
    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        ' In batch mode the same work is done per listed workbook and sheet, and this handler does
        ' nothing more.
        If eLambda_Status = "True" Then
            Call eLambda_CellWithSpaces_Function()
            Exit Sub
        End If
        Try
            ' At least one of the two display options must be ticked, or there is nothing to
            ' paint.
            If (Me.Chk_Blank.Checked = False) And (Me.Chk_Spaces.Checked = False) Then
                System.Windows.Forms.MessageBox.Show("Please select at least one Display Option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Call STartProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            Dim rng As Excel.Range
            Dim Cnt As Integer
            ' Whole-sheet mode scans the used range, header row included. Column mode, below,
            ' starts at row 2.
            If Me.Rb_EntireWorksheet.Checked = True Then
                Try
                    ' When a saved template is being updated, its selected row is deleted before the run.
                    ' Errors here are swallowed, so the run still proceeds.
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Call Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try
                Dim temp As String = Nothing
                If Me.Chk_Spaces.Checked = True Then
                    ' Rng and rng are the same variable, since VB names are case-insensitive. Each
                    ' cell of the used range is visited one at a time.
                    For Each Rng In Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                        Try
                            ' Assigning Value converts numbers to text. An empty cell gives
                            ' Nothing, Regex.Replace then throws, and the Catch skips the cell, so
                            ' empty cells are left to the Blank option.
                            temp = Rng.Value
                            ' Runs of two or more spaces collapse to one, so any cell made only of
                            ' spaces ends up as " ". For example "    " becomes " " and matches,
                            ' but " a " stays " a " and does not match. Only U+0020 counts; tabs
                            ' and other whitespace do not.
                            temp = Regex.Replace(temp, "[ ]{2,}", " ")
                            If temp = " " Then
                                ' The cell is selected so that Selection.Interior refers to just
                                ' this cell when the fill is set.
                                Rng.Select()
                                With Globals.ThisAddIn.Application.Selection.Interior
                                    .Pattern = XlPattern.xlPatternSolid
                                    .PatternColorIndex = XlPattern.xlPatternAutomatic
                                    .Color = intResult
                                    ' These lines keep R, G and B in step with intResult, ready
                                    ' for the RGB criterion used by the filter step.
                                    R = intResult Mod 256
                                    G = intResult \ 256 Mod 256
                                    B = intResult \ 65536 Mod 256
                                    .TintAndShade = 0
                                    .PatternTintAndShade = 0
                                End With
                            End If
                        Catch ex As Exception
                        End Try
                    Next

                End If

                If Me.Chk_Blank.Checked = True Then
                    ' The used range is selected first so SpecialCells looks only within it. A
                    ' cell holding spaces is not blank to Excel, which is why spaces are handled
                    ' separately above.
                    Globals.ThisAddIn.Application.ActiveSheet.UsedRange.select()
                    ' SpecialCells raises an error when the range has no blank cells. That is
                    ' caught here, so the run and the filter below still go on.
                    Try
                    Globals.ThisAddIn.Application.Selection.SpecialCells(Excel.XlCellType.xlCellTypeBlanks).Select()
                    With Globals.ThisAddIn.Application.Selection.Interior
                        .Pattern = XlPattern.xlPatternSolid
                        .PatternColorIndex = XlPattern.xlPatternAutomatic
                        .Color = intResult
                        R = intResult Mod 256
                        G = intResult \ 256 Mod 256
                        B = intResult \ 65536 Mod 256
                        .TintAndShade = 0
                        .PatternTintAndShade = 0
                    End With
                    Catch ex As Exception
                    End Try
                End If

                If Me.Chk_SelectFilter.Checked = True Then
                    ' Match against row 1 returns the header's position in that row, which equals
                    ' its column number because the row starts at column A. If the header is not
                    ' found, Match raises and the outer Catch ends the run.
                    Dim filterw As Integer = Globals.ThisAddIn.Application.WorksheetFunction.Match(Me.Cbo_FilterOn.SelectedItem.ToString, Globals.ThisAddIn.Application.ActiveSheet.Rows(1), 0)
                    Globals.ThisAddIn.Application.Cells(1, filterw).Select()
                    ' AutoFilter with no arguments switches the filter drop-downs on the region
                    ' around the header cell. The call after it sets the criterion.
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    ' The range starts at column A, so field number = sheet column. The criterion
                    ' RGB(R, G, B) rebuilds intResult, for example RGB(255, 255, 0) = 65535, so
                    ' only the painted cells stay visible in that column.
                    Call Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=filterw, Criteria1:=RGB(R, G, B), Operator:=XlAutoFilterOperator.xlFilterCellColor)
                End If

            ElseIf Me.Rb_SelectColumn.Checked = True Then
                ' Column mode with nothing checked restores Excel's state itself, because Exit Sub
                ' skips the closing lines.
                If Me.chkl_NumericCols.CheckedItems.Count = 0 Then
                    Call EndProgressBar()
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    System.Windows.Forms.MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                Try
                    ' When a saved template is being updated, its selected row is deleted before the run.
                    ' Errors here are swallowed, so the run still proceeds.
                    If SavedTemplate_UpdateStatus = "True" Then
                        SavedTemplate_ModifiedStatus = "True"
                        Call Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception

                End Try
                ' Checked column names are gathered in the list's order and then looked up by
                ' header name in row 1.
                Dim groupbyarray As New ArrayList
                For Cnt3 As Integer = 0 To Me.chkl_NumericCols.Items.Count - 1
                    If Me.chkl_NumericCols.GetItemChecked(Cnt3) = True Then
                        groupbyarray.Add(Me.chkl_NumericCols.Items.Item(Cnt3).ToString)
                    End If
                Next
                Dim arraycol As String = Nothing
                Dim ws As String = Nothing
                Dim row As Object
                Dim filterc As Integer
                filterc = 0

                ' ws is the active sheet. Selecting it keeps it active, because Application.Range
                ' and Application.Cells below address the active sheet.
                ws = Globals.ThisAddIn.Application.ActiveSheet.Name

                Globals.ThisAddIn.Application.Worksheets(ws).Select

                ' The row count of the used range serves as the last row index. For example, a
                ' used range of 100 rows makes each column range run from row 2 to row 100.
                row = (Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count)
                If Me.Chk_Spaces.Checked = True Then
                    For Cnt = 0 To groupbyarray.Count - 1 Step 1
                        arraycol = groupbyarray(Cnt).ToString
                        Dim strArray As String = arraycol
                        Dim lookup_value As String
                        lookup_value = strArray
                        ' Column number of this header in row 1. A missing header makes Match
                        ' raise, which ends the whole run through the outer Catch.
                        Dim column As Object = Globals.ThisAddIn.Application.WorksheetFunction.Match(lookup_value, Globals.ThisAddIn.Application.Sheets(ws).Rows(1), 0)
                        If Me.Chk_SelectFilter.Checked = True Then
                            ' The text compare ignores case here. filterc records the filter
                            ' column only when it is among the checked columns.
                            If strArray = Me.Cbo_FilterOn.SelectedItem.ToString Then
                                filterc = Globals.ThisAddIn.Application.WorksheetFunction.Match(lookup_value, Globals.ThisAddIn.Application.Sheets(ws).Rows(1), 0)
                            End If
                        End If
                        With Globals.ThisAddIn.Application.Worksheets(ws)
                            .Select()
                            ' Rows 2 to row of this column, leaving the header out. If the used
                            ' range has a single row, the range spans rows 1 and 2, so the header
                            ' is scanned too.
                            With Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, column), Globals.ThisAddIn.Application.Cells(row, column))
                                .Select()

                                Dim temp As String
                                temp = Nothing

                                ' For Each reads Selection once at the start, so the rng.Select
                                ' calls inside the loop do not change which cells are visited.
                                For Each rng In Globals.ThisAddIn.Application.Selection
                                    Try
                                        temp = rng.Value
                                        temp = Regex.Replace(temp, "[ ]{2,}", " ")
                                        If temp = " " Then
                                            rng.Select()
                                            With Globals.ThisAddIn.Application.Selection.Interior
                                                .Pattern = XlPattern.xlPatternSolid
                                                .PatternColorIndex = XlPattern.xlPatternAutomatic
                                                .Color = intResult
                                                R = intResult Mod 256
                                                G = intResult \ 256 Mod 256
                                                B = intResult \ 65536 Mod 256
                                                .TintAndShade = 0
                                                .PatternTintAndShade = 0
                                            End With
                                        End If
                                    Catch ex As Exception
                                    End Try
                                Next

                            End With
                        End With
                    Next
                End If

                ' Same column walk as above, this time painting the cells Excel reports as blank.
                If Me.Chk_Blank.Checked = True Then
                    For Cnt = 0 To groupbyarray.Count - 1 Step 1
                        arraycol = groupbyarray(Cnt).ToString
                        Dim strArray As String = arraycol
                        Dim lookup_value As String
                        lookup_value = strArray
                        Dim column As Object = Globals.ThisAddIn.Application.WorksheetFunction.Match(lookup_value, Globals.ThisAddIn.Application.Sheets(ws).Rows(1), 0)
                        If Me.Chk_SelectFilter.Checked = True Then
                            If strArray = Me.Cbo_FilterOn.SelectedItem.ToString Then
                                filterc = Globals.ThisAddIn.Application.WorksheetFunction.Match(lookup_value, Globals.ThisAddIn.Application.Sheets(ws).Rows(1), 0)
                            End If
                        End If

                        With Globals.ThisAddIn.Application.Worksheets(ws)
                            .Select()
                            With Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, column), Globals.ThisAddIn.Application.Cells(row, column))
                                .Select()
                                Dim Stext As String
                                Stext = Nothing

                                ' As in the whole-sheet case, a column with no blank cells in rows
                                ' 2..row raises here. It is caught so the other columns still run.
                                Try
                                ' Because the selection spans several cells, SpecialCells searches
                                ' only rows 2 to row of this column.
                                Globals.ThisAddIn.Application.Selection.SpecialCells(Excel.XlCellType.xlCellTypeBlanks).Select()
                                With Globals.ThisAddIn.Application.Selection.Interior
                                    .Pattern = XlPattern.xlPatternSolid
                                    .PatternColorIndex = XlPattern.xlPatternAutomatic
                                    .Color = intResult
                                    R = intResult Mod 256
                                    G = intResult \ 256 Mod 256
                                    B = intResult \ 65536 Mod 256
                                    .TintAndShade = 0
                                    .PatternTintAndShade = 0
                                End With
                                Catch ex As Exception
                                End Try
                            End With
                        End With
                    Next
                End If

                ' filterc is still 0 when the filter column was not a checked column. Cells(1, 0)
                ' then raises and the outer Catch ends the run before any filter is applied.
                If Me.Chk_SelectFilter.Checked = True Then
                    Globals.ThisAddIn.Application.Cells(1, filterc).Select()
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    Call Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=filterc, Criteria1:=RGB(R, G, B), Operator:=XlAutoFilterOperator.xlFilterCellColor)
                End If
            End If
            ' On success the form closes and the selection returns to A1 before Excel's state is
            ' restored.
            Me.Close()

            EndProgressBar()
            Globals.ThisAddIn.Application.Range("A1:A1").Select()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Dispose()
        Catch ex As Exception
            ' On any error the form stays open. Execution then falls through to the restore lines
            ' below.
            EndProgressBar()
        End Try
        ' Runs after both the success path and the error path, so Excel never stays with screen
        ' updating or alerts off.
        EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

    ''' <summary>
    ''' Whole-sheet mode checks every column and locks the checklist. Leaving it clears all checks
    ''' and unlocks the list.
    ''' </summary>
    Private Sub Rb_EntireWorksheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_EntireWorksheet.CheckedChanged
        If Me.Rb_EntireWorksheet.Checked = True Then
            Call SelectAll(Me.chkl_NumericCols)
            Me.Label2.Enabled = False
            Me.chkl_NumericCols.Enabled = False
            Me.Chk_SelectAll.Enabled = False
        ElseIf Me.Rb_EntireWorksheet.Checked = False Then
            Call UnSelectAll(Me.chkl_NumericCols)
            Me.Label2.Enabled = True
            Me.chkl_NumericCols.Enabled = True
            Me.Chk_SelectAll.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only enables or disables the column controls. The check state is left to the
    ''' Rb_EntireWorksheet handler.
    ''' </summary>
    Private Sub Rb_SelectColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectColumn.CheckedChanged
        If Me.Rb_SelectColumn.Checked = True Then
            Me.Label2.Enabled = True
            Me.chkl_NumericCols.Enabled = True
            Me.Chk_SelectAll.Enabled = True
        ElseIf Me.Rb_SelectColumn.Checked = False Then
            Me.Label2.Enabled = False
            Me.chkl_NumericCols.Enabled = False
            Me.Chk_SelectAll.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Picks a new highlight colour and refreshes the preview. If the dialog is cancelled, the
    ''' previous colour is kept.
    ''' </summary>
    Private Sub Btn_SelectColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectColor.Click
        Try
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                ' ToWin32 packs red in the low byte. For example pure blue (0, 0, 255) gives
                ' 16711680, which splits to R = 0, G = (16711680 \ 256) Mod 256 = 0 and B =
                ' 16711680 \ 65536 = 255.
                intResult = ColorTranslator.ToWin32(ColorDialog1.Color)
            Else
                Exit Sub
            End If
            Try
                R = intResult Mod 256
                G = intResult \ 256 Mod 256
                B = intResult \ 65536 Mod 256
                PictureBox1.BackColor = Color.FromArgb(R, G, B)
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the filter column list when filtering is ticked. Whole-sheet mode lists all fields;
    ''' column mode lists only the currently checked columns.
    ''' </summary>
    Private Sub Chk_SelectFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectFilter.CheckedChanged
        Try
            If Me.Rb_EntireWorksheet.Checked = True Then
                If Me.Chk_SelectFilter.Checked = True Then
                    Me.Cbo_FilterOn.Visible = True
                    Me.Cbo_FilterOn.Items.Clear()
                    For Cnt As Integer = 0 To gCFAllFields.Count - 1
                        Me.Cbo_FilterOn.Items.Add(gCFAllFields.Item(Cnt).ToString)
                    Next
                    ' On an empty list, setting SelectedIndex = 0 raises and is swallowed. The box
                    ' then stays visible with no selection, and SelectedItem.ToString fails later
                    ' in the run.
                    Me.Cbo_FilterOn.SelectedIndex = 0
                ElseIf Me.Chk_SelectFilter.Checked = False Then
                    Me.Cbo_FilterOn.Visible = False
                End If
            Else
                If Me.Chk_SelectFilter.Checked = True Then
                    Me.Cbo_FilterOn.Visible = True
                    Me.Cbo_FilterOn.Items.Clear()
                    ' The list reflects the checks at this moment. Checking more columns
                    ' afterwards refreshes it only through the list's SelectedIndexChanged
                    ' handler.
                    For Cnt As Integer = 0 To Me.chkl_NumericCols.CheckedItems.Count - 1
                        Me.Cbo_FilterOn.Items.Add(Me.chkl_NumericCols.CheckedItems.Item(Cnt).ToString)
                    Next
                    Me.Cbo_FilterOn.SelectedIndex = 0
                ElseIf Me.Chk_SelectFilter.Checked = False Then
                    Me.Cbo_FilterOn.Visible = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the filter column list whenever the checklist's selected index changes, so column
    ''' mode follows the checked items.
    ''' </summary>
    Private Sub chkl_NumericCols_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkl_NumericCols.SelectedIndexChanged
        Try
            If Me.Rb_EntireWorksheet.Checked = True Then
                Me.Cbo_FilterOn.Items.Clear()
                If Me.Chk_SelectFilter.Checked = True Then
                    ' This branch lists gCFOrderFields, while the checkbox handler lists
                    ' gCFAllFields in the same mode.
                    For Cnt As Integer = 0 To gCFOrderFields.Count - 1
                        Me.Cbo_FilterOn.Items.Add(gCFOrderFields.Item(Cnt).ToString)
                    Next
                    Me.Cbo_FilterOn.SelectedIndex = 0
                End If
            Else
                Me.Cbo_FilterOn.Items.Clear()
                If Me.Chk_SelectFilter.Checked = True Then
                    For Cnt As Integer = 0 To Me.chkl_NumericCols.CheckedItems.Count - 1
                        Me.Cbo_FilterOn.Items.Add(Me.chkl_NumericCols.CheckedItems.Item(Cnt).ToString)
                    Next
                    Me.Cbo_FilterOn.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the same help topic in whichever help file matches the active mode flag.
    ''' </summary>
    Private Sub Btn_help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_help.Click
        If eCAAT_BI_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "CellsWithSpace(s).html")
        ElseIf eCAAT_TS_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "CellsWithSpace(s).html")
        Else
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "CellsWithSpace(s).html")
        End If
    End Sub

    ''' <summary>
    ''' Using disposes the tip dialog once it closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using objtip As New Frm_TipOftheDay
            objtip.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Batch version of the OK handler, run for each listed workbook and each listed sheet found in
    ''' it. The sheet name is checked for presence, activated and used for the progress text and tabname.
    ''' The colouring itself acts on the active sheet.
    ''' </summary>
    Private Sub eLambda_CellWithSpaces_Function()

        ' Applies the OK handler's steps to each sheet of each workbook in the two eLambda lists.
        Try
            If (Me.Chk_Blank.Checked = False) And (Me.Chk_Spaces.Checked = False) Then
                System.Windows.Forms.MessageBox.Show("Please select at least one Display Option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Call STartProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            Dim rng As Excel.Range
            Dim Cnt1 As Integer
            Dim Cnt2 As Integer
            ' Workbooks are reached by window name. Activating the window makes ActiveWorkbook and
            ' ActiveSheet refer to it for the steps that follow.
            For Cnt1 = 0 To eLambda_WorkbookNames.Count - 1
                Dim wbName As String = eLambda_WorkbookNames.Item(Cnt1).ToString
                Try
                    ' If activation fails, this workbook is skipped.
                    Globals.ThisAddIn.Application.Windows(If(wbName, "")).Activate()
                Catch ex As Exception
                    Continue For
                End Try
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim WorkbookFound As New ArrayList
                Try
                    ' Names of all worksheets in this workbook, gathered so that listed sheets
                    ' which are absent can be skipped.
                    For Each sheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        WorkbookFound.Add(sheet.Name)
                    Next
                Catch ex As Exception
                End Try
                For Cnt As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim WorksheetFound As String = eLambda_WorksheetNames.Item(Cnt).ToString
                    ' ArrayList.Contains uses String.Equals, so this match is case-sensitive,
                    ' unlike the = comparisons in this file.
                    If WorkbookFound.Contains(WorksheetFound) Then
                    Else
                        ' The jump lands on NextSheet, so a skipped sheet still reselects A1, ends
                        ' the progress bar and saves the workbook.
                        GoTo NextSheet
                    End If
                    Call WINCER_PF.processThread.Show("Loading """ & WorksheetFound & """ Results...Please Wait")
                    ' Activation is what makes the colouring act on this sheet. tabname receives
                    ' the sheet name with "$" appended.
                    Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(WorksheetFound).Activate()
                    tabname = WorksheetFound & "$"
                    If Me.Rb_EntireWorksheet.Checked = True Then
                        Dim temp As String = Nothing
                        If Me.Chk_Spaces.Checked = True Then
                            For Each Rng In Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                                Try
                                    temp = Rng.Value
                                    temp = Regex.Replace(temp, "[ ]{2,}", " ")
                                    If temp = " " Then
                                        Rng.Select()
                                        With Globals.ThisAddIn.Application.Selection.Interior
                                            .Pattern = XlPattern.xlPatternSolid
                                            .PatternColorIndex = XlPattern.xlPatternAutomatic
                                            .Color = intResult
                                            R = intResult Mod 256
                                            G = intResult \ 256 Mod 256
                                            B = intResult \ 65536 Mod 256
                                            .TintAndShade = 0
                                            .PatternTintAndShade = 0
                                        End With
                                    End If
                                Catch ex As Exception
                                End Try
                            Next

                        End If

                        If Me.Chk_Blank.Checked = True Then
                            Globals.ThisAddIn.Application.ActiveSheet.UsedRange.select()
                            Try
                            Globals.ThisAddIn.Application.Selection.SpecialCells(Excel.XlCellType.xlCellTypeBlanks).Select()
                            With Globals.ThisAddIn.Application.Selection.Interior
                                .Pattern = XlPattern.xlPatternSolid
                                .PatternColorIndex = XlPattern.xlPatternAutomatic
                                .Color = intResult
                                R = intResult Mod 256
                                G = intResult \ 256 Mod 256
                                B = intResult \ 65536 Mod 256
                                .TintAndShade = 0
                                .PatternTintAndShade = 0
                            End With
                            Catch ex As Exception
                            End Try
                        End If

                        If Me.Chk_SelectFilter.Checked = True Then
                            Dim filterw As Integer = Globals.ThisAddIn.Application.WorksheetFunction.Match(Me.Cbo_FilterOn.SelectedItem.ToString, Globals.ThisAddIn.Application.ActiveSheet.Rows(1), 0)
                            Globals.ThisAddIn.Application.Cells(1, filterw).Select()
                            Globals.ThisAddIn.Application.Selection.AutoFilter()
                            Call Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=filterw, Criteria1:=RGB(R, G, B), Operator:=XlAutoFilterOperator.xlFilterCellColor)
                        End If

                    ElseIf Me.Rb_SelectColumn.Checked = True Then
                        ' With no columns checked, Exit Sub ends the whole batch, and the
                        ' remaining workbooks and sheets are not processed.
                        If Me.chkl_NumericCols.CheckedItems.Count = 0 Then
                            Call EndProgressBar()
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            System.Windows.Forms.MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        Dim groupbyarray As New ArrayList
                        For Cnt3 As Integer = 0 To Me.chkl_NumericCols.Items.Count - 1
                            If Me.chkl_NumericCols.GetItemChecked(Cnt3) = True Then
                                groupbyarray.Add(Me.chkl_NumericCols.Items.Item(Cnt3).ToString)
                            End If
                        Next
                        Dim arraycol As String = Nothing
                        Dim ws As String = Nothing
                        Dim row As Object
                        Dim filterc As Integer
                        filterc = 0

                        ' ws is the listed sheet just activated, so the column lookups read this
                        ' sheet's header row.
                        ws = Globals.ThisAddIn.Application.ActiveSheet.Name

                        Globals.ThisAddIn.Application.Worksheets(ws).Select

                        row = (Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count)
                        If Me.Chk_Spaces.Checked = True Then
                            For Cnt2 = 0 To groupbyarray.Count - 1 Step 1
                                arraycol = groupbyarray(Cnt2).ToString
                                Dim strArray As String = arraycol
                                Dim lookup_value As String
                                lookup_value = strArray
                                Dim column As Object = Globals.ThisAddIn.Application.WorksheetFunction.Match(lookup_value, Globals.ThisAddIn.Application.Sheets(ws).Rows(1), 0)
                                If Me.Chk_SelectFilter.Checked = True Then
                                    If strArray = Me.Cbo_FilterOn.SelectedItem.ToString Then
                                        filterc = Globals.ThisAddIn.Application.WorksheetFunction.Match(lookup_value, Globals.ThisAddIn.Application.Sheets(ws).Rows(1), 0)
                                    End If
                                End If
                                With Globals.ThisAddIn.Application.Worksheets(ws)
                                    .Select()
                                    With Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, column), Globals.ThisAddIn.Application.Cells(row, column))
                                        .Select()

                                        Dim temp As String
                                        temp = Nothing

                                        For Each rng In Globals.ThisAddIn.Application.Selection
                                            Try
                                                temp = rng.Value
                                                temp = Regex.Replace(temp, "[ ]{2,}", " ")
                                                If temp = " " Then
                                                    rng.Select()
                                                    With Globals.ThisAddIn.Application.Selection.Interior
                                                        .Pattern = XlPattern.xlPatternSolid
                                                        .PatternColorIndex = XlPattern.xlPatternAutomatic
                                                        .Color = intResult
                                                        R = intResult Mod 256
                                                        G = intResult \ 256 Mod 256
                                                        B = intResult \ 65536 Mod 256
                                                        .TintAndShade = 0
                                                        .PatternTintAndShade = 0
                                                    End With
                                                End If
                                            Catch ex As Exception
                                            End Try
                                        Next

                                    End With
                                End With
                            Next
                        End If

                        If Me.Chk_Blank.Checked = True Then
                            For Cnt2 = 0 To groupbyarray.Count - 1 Step 1
                                arraycol = groupbyarray(Cnt2).ToString
                                Dim strArray As String = arraycol
                                Dim lookup_value As String
                                lookup_value = strArray
                                Dim column As Object = Globals.ThisAddIn.Application.WorksheetFunction.Match(lookup_value, Globals.ThisAddIn.Application.Sheets(ws).Rows(1), 0)
                                If Me.Chk_SelectFilter.Checked = True Then
                                    If strArray = Me.Cbo_FilterOn.SelectedItem.ToString Then
                                        filterc = Globals.ThisAddIn.Application.WorksheetFunction.Match(lookup_value, Globals.ThisAddIn.Application.Sheets(ws).Rows(1), 0)
                                    End If
                                End If

                                With Globals.ThisAddIn.Application.Worksheets(ws)
                                    .Select()
                                    With Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, column), Globals.ThisAddIn.Application.Cells(row, column))
                                        .Select()
                                        Dim Stext As String
                                        Stext = Nothing

                                        Try
                                        Globals.ThisAddIn.Application.Selection.SpecialCells(Excel.XlCellType.xlCellTypeBlanks).Select()
                                        With Globals.ThisAddIn.Application.Selection.Interior
                                            .Pattern = XlPattern.xlPatternSolid
                                            .PatternColorIndex = XlPattern.xlPatternAutomatic
                                            .Color = intResult
                                            R = intResult Mod 256
                                            G = intResult \ 256 Mod 256
                                            B = intResult \ 65536 Mod 256
                                            .TintAndShade = 0
                                            .PatternTintAndShade = 0
                                        End With
                                        Catch ex As Exception
                                        End Try
                                    End With
                                End With
                            Next
                        End If

                        If Me.Chk_SelectFilter.Checked = True Then
                            Globals.ThisAddIn.Application.Cells(1, filterc).Select()
                            Globals.ThisAddIn.Application.Selection.AutoFilter()
                            Call Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=filterc, Criteria1:=RGB(R, G, B), Operator:=XlAutoFilterOperator.xlFilterCellColor)
                        End If
                    End If
' Reached after every listed sheet, whether it was processed or skipped. The workbook is saved
' each time.
NextSheet:
                    Globals.ThisAddIn.Application.Range("A1:A1").Select()
                    Call EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next Cnt
                ' Saves once more after all listed sheets of this workbook have been handled.
                Globals.ThisAddIn.Application.ActiveWorkbook.Save()
            Next Cnt1
        Catch ex As Exception
            ' Any uncaught error, such as a missing header in Match, ends the batch for all
            ' remaining workbooks.
            EndProgressBar()
        End Try
        ' Lies outside the Try, so the form closes and Excel's state is restored whether the batch
        ' finished or failed.
        Me.Close()

        EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

End Class

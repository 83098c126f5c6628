' Highlights worksheet cells whose displayed text equals, or contains, a typed value by filling
' them with a chosen colour, and can then auto-filter one column by that fill colour. Btn_Ok_Click
' checks the input and then either scans the active sheet itself or, when eLambda_Status is
' "True", hands over to eLambda_HighlightSpecificvalue_Function, which repeats the same steps on
' each listed sheet of each listed workbook. The actual scanning is done by FindAllValues (whole
' used range) or FindAllValuesInColumns (one column), and both read the form-level colour in
' intResult. R, G and B are split out of intResult to drive the preview box and are packed back
' with RGB for the colour filter, while CNum carries the filter column from the lookup step to the
' filter step. Option Compare Text makes every = and <> between strings in this file
' case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports Excel = Microsoft.Office.Interop.Excel

Public Class Frm_HighlightSpecificValue
    ''' <summary>
    ''' Colour packed the Win32 way (red + green*256 + blue*65536). It is written to each matched
    ''' cell's Interior.Color and split into R, G and B wherever a separate channel is needed.
    ''' </summary>
    Dim intResult As Integer
    ''' <summary>
    ''' Channels taken from intResult; RGB(R, G, B) repacks them into the same number, which is why
    ''' the cell-colour filter matches the fill that was applied.
    ''' </summary>
    Dim R, G, B As Long
    ''' <summary>
    ''' 1-based column number of the column to filter on, found with Match on row 1; it stays 0
    ''' until such a lookup succeeds.
    ''' </summary>
    Dim CNum As Integer = 0
    Dim colName As String = Nothing
    ''' <summary>
    ''' Left untyped because the late-bound WorksheetFunction.Match result is used directly as a
    ''' column index in Cells.
    ''' </summary>
    Dim ColNum
    Dim ASName As String = Nothing
    ''' <summary>
    ''' Name of the workbook that was active when the form loaded; the multi-workbook run compares
    ''' against it to decide which workbooks it must open and close itself.
    ''' </summary>
    Dim Cp As String = Nothing
    ''' <summary>
    ''' Remembers the starting workbook, styles the form, fills the column check list and shows the
    ''' default fill colour in the preview box; any failure is swallowed and the form still opens.
    ''' </summary>
    Private Sub Frm_HighlightSpecificValue_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Cp = Globals.ThisAddIn.Application.ActiveWorkbook.Name
        If eLambda_Status = "True" Then
        End If
        If eCAAT_BI_SelectState Then
            QuickTip = "Specific Value(s)"
        ElseIf eCAAT_TS_SelectState Then
            QuickTip = "Specific Value(s)"
        Else
            QuickTip = "Specific Value(s)"
        End If
        Try
            Stylize(Me)
            chkl_NumericCols.Items.Clear()
            AddGroupByFieldsPre(chkl_NumericCols)
            Try
                ' Default fill: R = 65535 Mod 256 = 255, G = (65535 \ 256) Mod 256 = 255, B =
                ' (65535 \ 65536) Mod 256 = 0, so the preview shows exactly what the cells receive
                ' unless another colour is picked.
                intResult = 65535
                R = intResult Mod 256
                G = (intResult \ 256) Mod 256
                B = (intResult \ 65536) Mod 256
                PictureBox1.BackColor = System.Drawing.Color.FromArgb(R, G, B)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ticks or unticks every column in the list to follow the Select All box.
    ''' </summary>
    Private Sub chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(chkl_NumericCols)
        Else
            UnSelectAll(chkl_NumericCols)
        End If
    End Sub

    ''' <summary>
    ''' Scans every cell from row 2 (row 1 holds the headers that Match searches) to the used-range
    ''' row count, across every used column, and fills each match with intResult. Matching uses the
    ''' cell's displayed Text, so number formatting counts: a cell showing 1.50 does not equal a
    ''' search for 1.5.
    ''' </summary>
    Public Sub FindAllValues()
        Dim CompValue As Object = Txt_ValueToSearch.Text
        Try
            Dim colCount As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim rowCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            ' With gREeCAATDemo set the scan stops at row 5000 however large the sheet is.
            If gREeCAATDemo Then
                If rowCount > 5000 Then
                    rowCount = 5000
                End If
            End If
            For i As Integer = 2 To rowCount
                For j As Long = 1 To colCount
                    Dim CellValue As String = Nothing
                    Try
                        Try
                            Dim abc = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, j)
                            If abc Is DBNull.Value Then
                                ' Exit For here leaves only the column loop, so the scan carries
                                ' on at the next row.
                                Exit For
                            End If
                            ' With neither match mode ticked nothing is highlighted.
                            If Rb_EntireContents.Checked = True Then
                                ' Whole-contents match; with an empty search value every blank
                                ' cell in the range equals it and is filled.
                                If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(i, j).text.ToString) = LCase(CompValue) Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(i, j).Select()
                                    ' The selection holds only the single cell just selected, so
                                    ' this loop runs once and applies the fill to that cell.
                                    For Each CellName As Excel.Range In Globals.ThisAddIn.Application.Selection
                                        CellName.Select()
                                        With Globals.ThisAddIn.Application.Selection.Interior
                                            ' Solid pattern with zero tint and shade keeps the
                                            ' fill at exactly intResult, which the later colour
                                            ' filter depends on.
                                            .Pattern = Excel.XlPattern.xlPatternSolid
                                            .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                            .Color = intResult
                                            R = intResult Mod 256
                                            G = (intResult \ 256) Mod 256
                                            B = (intResult \ 65536) Mod 256
                                            .TintAndShade = 0
                                            .PatternTintAndShade = 0
                                        End With
                                    Next
                                End If
                            ElseIf Rb_Contains.Checked = True Then
                                ' String.Contains compares ordinally and ignores Option Compare
                                ' Text, so both sides are lowercased to match regardless of case.
                                If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(i, j).text.ToString).Contains(LCase(CompValue)) Then
                                    Globals.ThisAddIn.Application.ActiveSheet.Cells(i, j).Select()
                                    For Each CellName As Excel.Range In Globals.ThisAddIn.Application.Selection
                                        CellName.Select()
                                        With Globals.ThisAddIn.Application.Selection.Interior
                                            .Pattern = Excel.XlPattern.xlPatternSolid
                                            .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                            .Color = intResult
                                            R = intResult Mod 256
                                            G = (intResult \ 256) Mod 256
                                            B = (intResult \ 65536) Mod 256
                                            .TintAndShade = 0
                                            .PatternTintAndShade = 0
                                        End With
                                    Next
                                End If
                            End If
                        Catch ex1 As Exception
                            ' Any COM error on a cell abandons the rest of that row and moves to
                            ' the next row.
                            Exit For
                        End Try
                    Catch ex2 As Exception
                        EndPrb()
                        MessageBox.Show("Could not complete Find", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End Try
                Next
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same matching and filling as FindAllValues, but down a single column colNo from row 2 to
    ''' RowCount. The parameters are untyped, so the 5000-row cap and the loop bound are late-bound.
    ''' </summary>
    Public Sub FindAllValuesInColumns(ByVal RowCount, ByVal colNo)
        Dim CompValue As Object = Txt_ValueToSearch.Text

        Try
            If gREeCAATDemo Then
                If RowCount > 5000 Then
                    RowCount = 5000
                End If
            End If
            For i As Integer = 2 To RowCount
                Dim CellValue As String = Nothing
                Try
                    Try
                        Dim abc = Globals.ThisAddIn.Application.ActiveSheet.Cells(i, colNo)
                        If abc Is DBNull.Value Then
                            ' With only one loop here, Exit For ends the scan of the whole column.
                            Exit For
                        End If
                        If Rb_EntireContents.Checked = True Then
                            If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(i, colNo).text.ToString) = LCase(CompValue) Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(i, colNo).Select()
                                For Each CellName As Excel.Range In Globals.ThisAddIn.Application.Selection
                                    CellName.Select()
                                    With Globals.ThisAddIn.Application.Selection.Interior
                                        .Pattern = Excel.XlPattern.xlPatternSolid
                                        .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                        .Color = intResult
                                        R = intResult Mod 256
                                        G = (intResult \ 256) Mod 256
                                        B = (intResult \ 65536) Mod 256
                                        .TintAndShade = 0
                                        .PatternTintAndShade = 0
                                    End With
                                Next
                            End If
                        ElseIf Rb_Contains.Checked = True Then
                            If LCase(Globals.ThisAddIn.Application.ActiveSheet.Cells(i, colNo).text.ToString).Contains(LCase(CompValue)) Then
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(i, colNo).Select()
                                For Each CellName As Excel.Range In Globals.ThisAddIn.Application.Selection
                                    CellName.Select()
                                    With Globals.ThisAddIn.Application.Selection.Interior
                                        .Pattern = Excel.XlPattern.xlPatternSolid
                                        .PatternColorIndex = Excel.XlPattern.xlPatternAutomatic
                                        .Color = intResult
                                        R = intResult Mod 256
                                        G = (intResult \ 256) Mod 256
                                        B = (intResult \ 65536) Mod 256
                                        .TintAndShade = 0
                                        .PatternTintAndShade = 0
                                    End With
                                Next
                            End If
                        End If
                    Catch ex1 As Exception
                        ' An error on any cell stops this column; the rows below are left unfilled
                        ' and the caller goes on to its next column.
                        Exit For
                    End Try
                Catch ex2 As Exception
                    EndPrb()
                    MessageBox.Show("Could not complete Find", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End Try
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Whole-sheet mode ticks every column and locks the list, so the column choice cannot be
    ''' changed while it is active.
    ''' </summary>
    Private Sub Rb_EntireWorksheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_EntireWorksheet.CheckedChanged
        If Rb_EntireWorksheet.Checked = True Then
            SelectAll(chkl_NumericCols)
            Label2.Enabled = False
            chkl_NumericCols.Enabled = False
            Chk_SelectAll.Enabled = False
        ElseIf Rb_EntireWorksheet.Checked = False Then
            UnSelectAll(chkl_NumericCols)
            Label2.Enabled = True
            chkl_NumericCols.Enabled = True
            Chk_SelectAll.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Column mode unlocks the list; it runs alongside the whole-sheet handler whenever the radio
    ''' choice flips.
    ''' </summary>
    Private Sub Rb_SelectColumn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectColumn.CheckedChanged
        If Rb_SelectColumn.Checked = True Then
            Label2.Enabled = True
            chkl_NumericCols.Enabled = True
            Chk_SelectAll.Enabled = True
        ElseIf Rb_SelectColumn.Checked = False Then
            Label2.Enabled = False
            chkl_NumericCols.Enabled = False
            Chk_SelectAll.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Validates the input, runs the scan for the chosen mode, optionally applies the colour
    ''' filter, marks a saved template as updated, and finally disposes the form. Screen updating
    ''' and alerts are switched off for the run and switched back on at every exit.
    ''' </summary>
    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        Dim Yn As Boolean
        ' The flag is a string; under Option Compare Text "true" counts as well.
        Yn = eLambda_Status = "True"
        If Yn Then
            eLambda_HighlightSpecificvalue_Function()
        Else

            Try
                ' Without this, each per-cell Select and fill would redraw the sheet.
                Globals.ThisAddIn.Application.ScreenUpdating = False
                Globals.ThisAddIn.Application.DisplayAlerts = False
                STartProgressBar()
                Try
                    Dim YNB As Boolean
                    ' An empty search value is rejected only in Contains mode, where it would
                    ' match every cell.
                    YNB = Rb_Contains.Checked
                    If YNB Then
                        Dim YNText As Boolean
                        YNText = (Txt_ValueToSearch.Text = "")
                        If YNText Then
                            EndProgressBar()
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            MessageBox.Show("Please enter value to find the specific value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                    End If
                Catch ex As Exception
                End Try
                Dim YN1 As Boolean
                YN1 = Rb_EntireWorksheet.Checked
                If YN1 Then
                    Try
                        ' In whole-sheet mode the filter column comes from the filter box. If that
                        ' box is empty or its name is not in row 1, the exception is swallowed and
                        ' CNum keeps its previous value.
                        ASName = Globals.ThisAddIn.Application.ActiveSheet.Name
                        colName = Cbo_FilterOn.SelectedItem.ToString
                        ' Match gives the header's position within row 1, and since the row starts
                        ' at column A that position is the column number.
                        ColNum = Globals.ThisAddIn.Application.WorksheetFunction.Match(colName, Globals.ThisAddIn.Application.Sheets(ASName).Rows(1), 0)
                        CNum = Globals.ThisAddIn.Application.WorksheetFunction.Match(colName, Globals.ThisAddIn.Application.Sheets(ASName).Rows(1), 0)
                    Catch ex As Exception
                    End Try
                    FindAllValues()
                Else
                    Dim YN2 As Boolean
                    YN2 = Rb_SelectColumn.Checked
                    If YN2 Then
                        Dim YN3 As Boolean
                        ' With no columns ticked the run is abandoned before any cell is touched.
                        YN3 = (chkl_NumericCols.CheckedItems.Count = 0)
                        If YN3 Then
                            EndProgressBar()
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If
                        ' Columns are collected in list order, not in the order they were ticked.
                        Dim ColumnArray As New ArrayList
                        For j As Integer = 0 To chkl_NumericCols.Items.Count - 1
                            Dim YN4 As Boolean
                            YN4 = chkl_NumericCols.GetItemChecked(j)
                            If YN4 Then
                                ColumnArray.Add(chkl_NumericCols.Items(j).ToString)
                            End If
                        Next
                        ASName = Globals.ThisAddIn.Application.ActiveSheet.Name
                        Globals.ThisAddIn.Application.Worksheets(ASName).Select()
                        ' One used-range row count serves every chosen column.
                        Dim RowCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                        For j As Integer = 0 To ColumnArray.Count - 1
                            colName = ColumnArray.Item(j).ToString
                            ' A header that is missing from row 1 makes Match throw, which ends
                            ' the whole run at the outer handler with the failure message.
                            ColNum = Globals.ThisAddIn.Application.WorksheetFunction.Match(colName, Globals.ThisAddIn.Application.Sheets(ASName).Rows(1), 0)
                            Dim YN5 As Boolean
                            YN5 = Chk_SelectFilter.Checked
                            If YN5 Then
                                Dim YN6 As Boolean
                                ' CNum is updated only while processing the column chosen in the
                                ' filter box; the comparison ignores case.
                                YN6 = colName = Cbo_FilterOn.SelectedItem.ToString
                                If YN6 Then
                                    CNum = Globals.ThisAddIn.Application.WorksheetFunction.Match(colName, Globals.ThisAddIn.Application.Sheets(ASName).Rows(1), 0)
                                End If
                            End If
                            With Globals.ThisAddIn.Application.Worksheets(ASName).Select
                                Dim ColumnRange As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, ColNum), Globals.ThisAddIn.Application.Cells(RowCount, ColNum))
                            End With
                            ' Each column is scanned separately, so a column whose scan stops
                            ' early does not affect the others.
                            FindAllValuesInColumns(RowCount, ColNum)
                        Next

                    End If
                End If
                Try
                    Dim YNTmplte_Update As Boolean
                    ' When a saved template is being updated, it is marked modified and its selected
                    ' row deleted once the value and columns have passed the checks above.
                    YNTmplte_Update = SavedTemplate_UpdateStatus = "True"
                    If YNTmplte_Update Then
                        SavedTemplate_ModifiedStatus = "True"
                        Delete_SavedTemplate_SelectedRow()
                    End If
                Catch ex As Exception
                End Try
                Dim YNFilter As Boolean
                YNFilter = Chk_SelectFilter.Checked
                If YNFilter Then
                    ' CNum still 0 here makes Cells(1, 0) throw, and the outer handler reports the
                    ' failure. Otherwise AutoFilter is switched on from that header cell and the
                    ' column is filtered by cell colour.
                    Globals.ThisAddIn.Application.Cells(1, CNum).Select()
                    Globals.ThisAddIn.Application.Selection.AutoFilter()
                    ' Criterion worked through: for the default R = 255, G = 255, B = 0, RGB gives
                    ' 255 + 255*256 + 0 = 65535, the same value written to the matched cells.
                    Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=CNum, Criteria1:=RGB(R, G, B), Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)
                End If
                EndProgressBar()
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
            Catch ex As Exception
                ' Restores the application settings even when the run failed part way.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = True
                MessageBox.Show("Could not complete Find", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            ' Runs on both success and failure: leaves the cursor at A1, ends the progress bar and
            ' disposes the form.
            Globals.ThisAddIn.Application.Range("A1:A1").Select()
            EndProgressBar()
            Me.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Clears the template-modified flag and closes without scanning, handing display and alerts
    ''' back to the application.
    ''' </summary>
    Private Sub Btn_Cancel_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Takes the colour from the dialog; on cancel intResult and the preview stay unchanged.
    ''' </summary>
    Private Sub Btn_SelectColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_SelectColor.Click
        Try
            If ColorDialog1.ShowDialog() = DialogResult.OK Then
                ' ToWin32 packs red + green*256 + blue*65536; a pick of (10, 20, 30) gives 10 +
                ' 5120 + 1966080 = 1971210.
                intResult = ColorTranslator.ToWin32(ColorDialog1.Color)
            Else
                Exit Sub
            End If
            Try
                ' Unpacking 1971210: 1971210 Mod 256 = 10, (1971210 \ 256) Mod 256 = 7700 Mod 256
                ' = 20, and 1971210 \ 65536 = 30, which returns the picked channels.
                R = intResult Mod 256
                G = (intResult \ 256) Mod 256
                B = (intResult \ 65536) Mod 256
                PictureBox1.BackColor = System.Drawing.Color.FromArgb(R, G, B)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the filter-column box and fills it with all fields in whole-sheet mode, or with only
    ''' the ticked columns otherwise. With an empty source, setting SelectedIndex to 0 throws, the
    ''' exception is swallowed and the box is left empty.
    ''' </summary>
    Private Sub Chk_SelectFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectFilter.CheckedChanged
        Try
            If Chk_SelectFilter.Checked = True Then
                Cbo_FilterOn.Visible = True
                Cbo_FilterOn.Items.Clear()
                If Rb_EntireWorksheet.Checked = True Then
                    For n As Integer = 0 To gCFAllFields.Count - 1
                        Cbo_FilterOn.Items.Add(gCFAllFields.Item(n).ToString)
                    Next
                    Cbo_FilterOn.SelectedIndex = 0
                Else
                    For n As Integer = 0 To chkl_NumericCols.CheckedItems.Count - 1
                        Cbo_FilterOn.Items.Add(chkl_NumericCols.CheckedItems.Item(n).ToString)
                    Next
                    Cbo_FilterOn.SelectedIndex = 0
                End If
            ElseIf Chk_SelectFilter.Checked = False Then
                Cbo_FilterOn.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the filter choices in the same way as the filter tick box, so the combo box keeps
    ''' up with changes in the column list.
    ''' </summary>
    Private Sub chkl_NumericCols_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkl_NumericCols.SelectedIndexChanged
        Try
            Cbo_FilterOn.Items.Clear()
            If Chk_SelectFilter.Checked = True Then
                If Rb_EntireWorksheet.Checked = True Then
                    For n As Integer = 0 To gCFAllFields.Count - 1
                        Cbo_FilterOn.Items.Add(gCFAllFields.Item(n).ToString)
                    Next
                    Cbo_FilterOn.SelectedIndex = 0
                Else
                    For n As Integer = 0 To chkl_NumericCols.CheckedItems.Count - 1
                        Cbo_FilterOn.Items.Add(chkl_NumericCols.CheckedItems.Item(n).ToString)
                    Next
                    Cbo_FilterOn.SelectedIndex = 0
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub chkl_NumericCols_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles chkl_NumericCols.ItemCheck
        ' The tick state changes after this event, so the filter choices are rebuilt once it has.
        Me.BeginInvoke(New MethodInvoker(Sub() chkl_NumericCols_SelectedIndexChanged(sender, EventArgs.Empty)))
    End Sub

    ''' <summary>
    ''' Opens the same topic in whichever help file matches the active mode flag.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "SpecificValue(s).html")
        ElseIf eCAAT_TS_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "SpecificValue(s).html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "SpecificValue(s).html")
        End If
    End Sub

    ''' <summary>
    ''' Shows the tip form modally.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Dim tp As Frm_TipOftheDay
        tp = New Frm_TipOftheDay
        tp.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs the same validation, scan and filter steps once for each listed worksheet name in each
    ''' listed workbook, saving each workbook as it goes. A failure in one workbook closes it
    ''' unsaved, reports its name and moves on to the next, so earlier workbooks keep their saved
    ''' changes.
    ''' </summary>
    Private Sub eLambda_HighlightSpecificvalue_Function()

        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            STartProgressBar()
            Try
                Dim YN1 As Boolean
                YN1 = Rb_Contains.Checked
                If YN1 Then
                    Dim YN2 As Boolean
                    YN2 = (Txt_ValueToSearch.Text = "")
                    If YN2 Then
                        EndProgressBar()
                        Globals.ThisAddIn.Application.ScreenUpdating = True
                        Globals.ThisAddIn.Application.DisplayAlerts = True
                        MessageBox.Show("Please enter value to find the specific value", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                End If
            Catch ex As Exception
            End Try
            ' Workbook names are compared with Cp case-insensitively. The starting workbook is
            ' used as it is; any other is opened from eLambda_Filepath joined directly to the
            ' name, so the path must end in a separator.
            For AA As Integer = 0 To eLambda_WorkbookNames.Count - 1
                Dim CAWBNAME As String = eLambda_WorkbookNames.Item(AA).ToString
                Try
                Dim YN As Boolean
                YN = (CAWBNAME = Cp)
                If YN Then
                Else
                    Globals.ThisAddIn.Application.Workbooks.Open(eLambda_Filepath & CAWBNAME)
                End If
                s = Globals.ThisAddIn.Application.ActiveWorkbook.FullName
                Dim wrkBkList As New ArrayList
                Try
                    ' Gathers the sheet names in the now-active workbook, so listed sheets that
                    ' are missing from it are skipped rather than raising an error.
                    For Each Worksheet As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
                        wrkBkList.Add(Worksheet.Name)
                    Next
                Catch ex As Exception
                End Try
                For BB As Integer = 0 To eLambda_WorksheetNames.Count - 1
                    Dim CAWSNAME As String = eLambda_WorksheetNames.Item(BB).ToString
                    Dim YNB As Boolean
                    YNB = wrkBkList.Contains(CAWSNAME)
                    If YNB Then
                        ' Activating the sheet makes it ActiveSheet, which the scan routines and
                        ' the Match lookups all read.
                        Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets(CAWSNAME).Activate()
                        WINCER_PF.processThread.Show("Loading """ & CAWSNAME & """ Results...Please Wait")
                        tabname = CAWSNAME & "$"
                        Dim YN1 As Boolean
                        YN1 = Rb_EntireWorksheet.Checked
                        If YN1 Then
                            Try
                                ASName = Globals.ThisAddIn.Application.ActiveSheet.Name
                                colName = Cbo_FilterOn.SelectedItem.ToString
                                ColNum = Globals.ThisAddIn.Application.WorksheetFunction.Match(colName, Globals.ThisAddIn.Application.Sheets(ASName).Rows(1), 0)
                                CNum = Globals.ThisAddIn.Application.WorksheetFunction.Match(colName, Globals.ThisAddIn.Application.Sheets(ASName).Rows(1), 0)
                            Catch ex As Exception
                            End Try
                            FindAllValues()
                        Else
                            Dim YN2 As Boolean
                            YN2 = Rb_SelectColumn.Checked
                            If YN2 Then
                                Dim YN3 As Boolean
                                YN3 = (chkl_NumericCols.CheckedItems.Count = 0)
                                If YN3 Then
                                    EndProgressBar()
                                    ' Closing unsaved here discards only the current sheet's
                                    ' untouched state; sheets and workbooks processed earlier in
                                    ' the run have already been saved.
                                    If CAWBNAME <> Cp Then Globals.ThisAddIn.Application.Workbooks.Item(CAWBNAME).Close(SaveChanges:=False)
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If
                                Dim ColumnArray As New ArrayList
                                For j As Integer = 0 To chkl_NumericCols.Items.Count - 1
                                    Dim YN4 As Boolean
                                    YN4 = chkl_NumericCols.GetItemChecked(j)
                                    If YN4 Then
                                        ColumnArray.Add(chkl_NumericCols.Items(j).ToString)
                                    End If
                                Next
                                ASName = Globals.ThisAddIn.Application.ActiveSheet.Name
                                Globals.ThisAddIn.Application.Worksheets(ASName).Select()
                                Dim RowCount = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                                For j As Integer = 0 To ColumnArray.Count - 1
                                    colName = ColumnArray.Item(j).ToString
                                    ColNum = Globals.ThisAddIn.Application.WorksheetFunction.Match(colName, Globals.ThisAddIn.Application.Sheets(ASName).Rows(1), 0)
                                    Dim YN5 As Boolean
                                    YN5 = Chk_SelectFilter.Checked
                                    If YN5 Then
                                        Dim YN6 As Boolean
                                        YN6 = colName = Cbo_FilterOn.SelectedItem.ToString
                                        If YN6 Then
                                            CNum = Globals.ThisAddIn.Application.WorksheetFunction.Match(colName, Globals.ThisAddIn.Application.Sheets(ASName).Rows(1), 0)
                                        End If
                                    End If
                                    With Globals.ThisAddIn.Application.Worksheets(ASName).Select
                                        Dim ColumnRange As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, ColNum), Globals.ThisAddIn.Application.Cells(RowCount, ColNum))
                                    End With
                                    FindAllValuesInColumns(RowCount, ColNum)
                                Next

                            End If
                        End If
                        Dim YNFilter As Boolean
                        YNFilter = Chk_SelectFilter.Checked
                        If YNFilter Then
                            Globals.ThisAddIn.Application.Cells(1, CNum).Select()
                            Globals.ThisAddIn.Application.Selection.AutoFilter()
                            Globals.ThisAddIn.Application.ActiveSheet.Range("$A$1:$XFD$1048576").AutoFilter(Field:=CNum, Criteria1:=RGB(R, G, B), Operator:=Excel.XlAutoFilterOperator.xlFilterCellColor)
                        End If
                    End If
                    ' Runs for every listed name, so the workbook is saved once per entry in the
                    ' sheet list even when that sheet was not found.
                    Globals.ThisAddIn.Application.Range("A1:A1").Select()
                    EndProgressBar()
                    Globals.ThisAddIn.Application.ActiveWorkbook.Save()
                Next
                Dim YN7 As Boolean
                YN7 = (CAWBNAME = Cp)
                If YN7 Then
                Else
                    ' Only workbooks this routine opened are closed; the starting workbook stays
                    ' open.
                    Globals.ThisAddIn.Application.Workbooks.Item(CAWBNAME).Close()
                End If
                Catch ex As Exception
                    Try
                        ' Any failure closes an opened workbook without saving, so partial work
                        ' since its last save is dropped.
                        If CAWBNAME <> Cp Then Globals.ThisAddIn.Application.Workbooks.Item(CAWBNAME).Close(SaveChanges:=False)
                    Catch ex2 As Exception
                    End Try
                    MessageBox.Show("Could not complete Find in """ & CAWBNAME & """", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End Try
            Next
        Catch ex As Exception
        End Try
        ' The form closes after all workbooks have been processed; the progress bar and
        ' application settings are restored afterwards.
        Close()

        EndProgressBar()
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
    End Sub

End Class

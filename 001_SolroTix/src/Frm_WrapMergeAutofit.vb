' Combines the text of a chosen Excel range into merged, top-left aligned cells, either one merged
' block per row, one per column, or one for the whole range, then autofits rows and columns. Load
' pre-fills the two address boxes from the current selection. The OK handler validates them,
' optionally copies the sheet, and selects the range or the used range before calling MergeCells.
' MergeCells first calls checkTypeofSelection, which classifies the selection and refills DistCols
' and DistRows. For each block it joins the non-blank values, writes the result, merges and calls
' WrapText. Screen updating and alerts are off while this runs and are switched back on at the
' end, on error, on cancel and when the form closes; Option Compare Text makes the string
' comparisons below case-insensitive.
Option Compare Text
Imports Microsoft.Office.Interop

Public Class Frm_WrapMergeAutofit
    ''' <summary>
    ''' Distinct column letters of the selection's corner cells, in address order, refilled by
    ''' checkTypeofSelection and read by MergeCells; for "$B$2:$D$5" it holds "B" and "D" only, not
    ''' "C".
    ''' </summary>
    Dim DistCols As New List(Of String)()
    ''' <summary>
    ''' Distinct row numbers of the same corner cells, for example "2" and "5", kept as strings and
    ''' converted implicitly to Integer wherever they serve as loop bounds.
    ''' </summary>
    Dim DistRows As New List(Of String)()
    ''' <summary>
    ''' Every branch sets the same tip text; any failure reading the selection is swallowed, so the
    ''' form still opens, with empty address boxes.
    ''' </summary>
    Private Sub Frm_WrapMergeAutofit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Wrap, Merge & Autofit"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Wrap, Merge & Autofit"
        Else
            QuickTip = "Wrap, Merge & Autofit"
        End If
        Try
            GetSelectedRangeAddress()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' A single-cell address such as "C3" has no ":", so Split(":")(1) throws before either box is
    ''' written and Load swallows it. Alerts and screen updating stay off until another path or
    ''' FormClosed turns them back on.
    ''' </summary>
    Protected Sub GetSelectedRangeAddress()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim CellAddress As String = ""
        CellAddress = Globals.ThisAddIn.Application.Selection.Address
        CellAddress = CellAddress.Replace("$", "")
        Dim CellFrom As String = ""
        Dim CellTo As String = ""
        CellFrom = CellAddress.Split(":")(0)
        CellTo = CellAddress.Split(":")(1)
        txt_CellAddrFrom.Text = CellFrom
        txt_CellAddrTo.Text = CellTo
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
    End Sub
    Public Sub MergeCells()
        Try
            Call StartPrB()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Dim mycell As Excel.Range
            Dim strVal As String = ""
            Dim SelectType As String = ""
            ' Must run before the branches below, since every one of them reads DistCols and
            ' DistRows as refilled by this call.
            SelectType = checkTypeofSelection(Globals.ThisAddIn.Application.Selection.Address)
            Dim cellrange As String = ""
            Dim MergeIntoSingleCell As Boolean = False
            ' Single-cell mode is chosen either here or by the SingleCell ElseIf further down; in
            ' the row and column modes the single-cell block after this If is skipped.
            If rb_Worksheet.Checked = True And rb_SingleCell.Checked = True Then
                MergeIntoSingleCell = True
            Else
                If rb_RowsAsCells.Checked = True Then
                    ' A one-column selection gives each row a single cell, so there is nothing to
                    ' combine across it.
                    If SelectType = "ColWise" Then
                        MessageBox.Show("Please select range with multiple columns to perform this action.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call EndPrb()
                        Exit Sub
                    ElseIf SelectType = "RowWise" Or SelectType = "MultiRowsAndColumns" Then
                        Dim i As Integer = 0
                        ' An error ends the loop over rows and is shown; the column autofit and
                        ' closing still run.
                        Try
                            ' Bounds come from the top and bottom corner rows: for B2:D5 the loop
                            ' covers rows 2 to 5, and a one-row selection gives StartRow = EndRow.
                            Dim StartRow As Integer = DistRows(0)
                            Dim EndRow As Integer = DistRows(DistRows.Count - 1)
                            Dim j As Integer
                            For rosw = StartRow To EndRow
                                cellrange = ""
                                For j = 0 To DistCols.Count - 1
                                    ' DistCols holds only the two corner letters, so row 3 builds
                                    ' ":B3:D3", trimmed to "B3:D3", which still spans column C.
                                    cellrange = cellrange + ":" + DistCols(j).ToString & rosw
                                Next
                                cellrange = cellrange.TrimStart(":")
                                Globals.ThisAddIn.Application.ActiveSheet.Range(cellrange).Select()
                                strVal = ""
                                For Each mycell In Globals.ThisAddIn.Application.Selection
                                    ' Len returns a number that VB treats as True when nonzero, so
                                    ' blank cells are skipped; the first kept value goes in
                                    ' unchanged and each later one follows a space and a line
                                    ' break, so "a", blank, "b" gives "a" & " " & vbNewLine & "b".
                                    If Len(Trim(mycell.Value)) Then
                                        If Len(Trim(strVal)) = 0 Then
                                            strVal = strVal & mycell.Value
                                        Else
                                            strVal = strVal & " " & vbNewLine & mycell.Value
                                        End If
                                    End If
                                Next
                                strVal = Trim(strVal)
                                ' The joined text goes into every cell because Merge keeps only
                                ' the top-left value and, with alerts off, drops the others
                                ' without a prompt, leaving the combined text in the merged cell.
                                Globals.ThisAddIn.Application.Selection.Value = strVal
                                With Globals.ThisAddIn.Application.Selection
                                    .HorizontalAlignment = Excel.Constants.xlLeft
                                    .VerticalAlignment = Excel.Constants.xlTop
                                    .MergeCells = False
                                End With
                                Globals.ThisAddIn.Application.Selection.Merge()
                                Call WrapText()
                            Next
                            Globals.ThisAddIn.Application.ActiveSheet.Rows.Autofit()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    End If
                ElseIf rb_ColumnAsCells.Checked = True Then
                    If SelectType = "RowWise" Then
                        MessageBox.Show("Please select range with multiple rows to perform this action.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Call EndPrb()
                        Exit Sub
                    ElseIf SelectType = "ColWise" Or SelectType = "MultiRowsAndColumns" Then
                        Try
                            ' Range("B1").Column is 2, so the corner letters become column numbers
                            ' and the columns between them are visited too.
                            Dim StartCol As Integer = CInt(Globals.ThisAddIn.Application.ActiveSheet.Range(DistCols(0) & 1).Column)
                            Dim EndCol As Integer = CInt(Globals.ThisAddIn.Application.ActiveSheet.Range(DistCols(DistCols.Count - 1) & 1).Column)
                            For cols = StartCol To EndCol
                                cellrange = ""
                                Dim strCol As String = ""
                                ' Cells(1, 3).Address is "$C$1", and splitting on "$" gives "",
                                ' "C", "1", so element 1 is the column letter.
                                strCol = Split(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, cols).Address, "$")(1)
                                Dim StartRow As Integer = DistRows(0)
                                Dim EndRow As Integer = DistRows(DistRows.Count - 1)
                                For rosw = StartRow To EndRow
                                    ' For column C and rows 2 to 4 this ends as "C2:C4", the first
                                    ' and last rows of the column.
                                    cellrange = strCol & StartRow & ":" & strCol & rosw
                                Next
                                cellrange = cellrange.TrimStart(":")
                                Globals.ThisAddIn.Application.ActiveSheet.Range(cellrange).Select()
                                strVal = ""
                                For Each mycell In Globals.ThisAddIn.Application.Selection
                                    If Len(Trim(mycell.Value)) Then
                                        If Len(Trim(strVal)) = 0 Then
                                            strVal = strVal & mycell.Value
                                        Else
                                            strVal = strVal & " " & vbNewLine & mycell.Value
                                        End If
                                    End If
                                Next
                                strVal = Trim(strVal)
                                Globals.ThisAddIn.Application.Selection.Value = strVal
                                With Globals.ThisAddIn.Application.Selection
                                    .HorizontalAlignment = Excel.Constants.xlLeft
                                    .VerticalAlignment = Excel.Constants.xlTop
                                    .MergeCells = False
                                End With
                                Globals.ThisAddIn.Application.Selection.Merge()
                                Call WrapText()
                            Next
                            Globals.ThisAddIn.Application.ActiveSheet.Rows.Autofit()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try
                    End If
                ElseIf rb_SingleCell.Checked = True Then
                    MergeIntoSingleCell = True
                End If
            End If
            If MergeIntoSingleCell Then
                Dim NumberofCols As Integer = 0
                Dim NumberofRows As Integer = 0
                Try
                    ' The span between the corner columns, for B to J 10 - 2 = 8; a failure here,
                    ' as with empty DistCols, leaves 0 and so no confirmation.
                    NumberofCols = CInt(Globals.ThisAddIn.Application.ActiveSheet.Range(DistCols(DistCols.Count - 1) & 1).Column) - CInt(Globals.ThisAddIn.Application.ActiveSheet.Range(DistCols(0) & 1).Column)
                Catch ex As Exception
                End Try
                Try
                    NumberofRows = CInt(DistRows(DistRows.Count - 1)) - CInt(DistRows(0))
                Catch ex As Exception
                End Try
                ' Only a two-dimensional selection spanning more than five further columns and
                ' rows asks first: B2:H10 gives 6 and 8 and prompts, B2:F10 gives 4 and does not.
                ' On Cancel, screen updating and alerts stay off until the form closes.
                If SelectType = "MultiRowsAndColumns" And NumberofCols > 5 And NumberofRows > 5 Then
                    If MessageBox.Show("This will merge all cells in the selected range into a single cell.Do you want to continue?", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.OK Then
                        Call EndPrb()
                        Exit Sub
                    End If
                End If
                ' strVal is still empty here because the row and column branches did not run; the
                ' whole selection is joined into one text in Excel's cell enumeration order.
                For Each mycell In Globals.ThisAddIn.Application.Selection
                    If Len(Trim(mycell.Value)) Then
                        If Len(Trim(strVal)) = 0 Then
                            strVal = strVal & mycell.Value
                        Else
                            strVal = strVal & " " & vbNewLine & mycell.Value
                        End If
                    End If
                Next
                strVal = Trim(strVal)
                Globals.ThisAddIn.Application.Selection.Value = strVal
                With Globals.ThisAddIn.Application.Selection
                    .HorizontalAlignment = Excel.Constants.xlLeft
                    .VerticalAlignment = Excel.Constants.xlTop
                    .MergeCells = False
                End With
                Globals.ThisAddIn.Application.Selection.Merge()
                Call WrapText()
                Globals.ThisAddIn.Application.ActiveSheet.Rows.Autofit()
            End If
            ' Reached by every mode that did not exit early; the Catch below repeats this cleanup
            ' without a message, so errors outside the inner Try blocks close the form silently.
            Globals.ThisAddIn.Application.ActiveSheet.columns.AutoFit()
            Call EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        Catch ex As Exception
            Call EndPrb()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Formats the current selection, left and top aligned with shrink-to-fit, and sets MergeCells
    ''' on it; errors are ignored, and alerts and screen updating are left off for the caller to
    ''' restore.
    ''' </summary>
    Protected Sub WrapText()
        Try
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
            With Globals.ThisAddIn.Application.Selection
                .HorizontalAlignment = Excel.Constants.xlLeft
                .VerticalAlignment = Excel.Constants.xlTop
                .WrapText = False
                .Orientation = 0
                .AddIndent = False
                .IndentLevel = 0
                .ShrinkToFit = True
                .ReadingOrder = Excel.Constants.xlContext
                .MergeCells = True
            End With
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Classifies a selection address by its corner cells, for example "$B$2:$D$5" gives columns B,
    ''' D and rows 2, 5, hence "MultiRowsAndColumns".
    ''' </summary>
    Protected Function checkTypeofSelection(ByVal SelectRngAddr As String) As String
        DistCols.Clear()
        DistRows.Clear()
        Dim OverallSelectType As String = "Null"
        Dim allcols As New List(Of String)()
        Dim allrows As New List(Of String)()
        Dim SelectedRanges As String() = Nothing
        Try
            Try
                SelectedRanges = SelectRngAddr.Split(":")
            Catch ex As Exception
            End Try
            For i = 0 To SelectedRanges.Length - 1
                ' "$B$2".Split("$") gives "", "B", "2". A whole-column address such as "$B:$D" has
                ' no third element, so it throws into the outer Catch and the result stays "Null"
                ' with DistRows left empty.
                allcols.Add(SelectedRanges(i).Split("$")(1))
                allrows.Add(SelectedRanges(i).Split("$")(2))
            Next
            Try
                ' Distinct keeps first-occurrence order, so index 0 stays the top-left corner's
                ' value and the last index the bottom-right's.
                DistCols.AddRange(allcols.Distinct())
            Catch ex As Exception
            End Try
            Try
                DistRows.AddRange(allrows.Distinct())
            Catch ex As Exception
            End Try
            ' A single cell like "$C$3" yields one column and one row and matches no case, so
            ' "Null" is returned; MergeCells then does nothing in row or column mode and only
            ' single-cell mode acts.
            If DistCols.Count > 1 And DistRows.Count > 1 Then
                OverallSelectType = "MultiRowsAndColumns"
            ElseIf DistCols.Count > 1 And DistRows.Count = 1 Then
                OverallSelectType = "RowWise"
            ElseIf DistRows.Count > 1 And DistCols.Count = 1 Then
                OverallSelectType = "ColWise"
            End If
        Catch ex As Exception
        End Try
        Return OverallSelectType
    End Function
    Private Sub btn_Ok_Click(sender As Object, e As EventArgs) Handles btn_Ok.Click
        Try
            ' Only both boxes empty gets this message; if just one is empty, checkIfRangeExists
            ' rejects it below.
            If rb_Range.Checked = True And txt_CellAddrFrom.Text = "" And txt_CellAddrTo.Text = "" Then
                MessageBox.Show("Select Range to perform the action.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If rb_Range.Checked = True Then
                ' Cleared before each check so that at most the first invalid box shows an error.
                ErrorProvider1.Clear()
                If checkIfRangeExists(txt_CellAddrFrom.Text) = False Then
                    ErrorProvider1.SetError(txt_CellAddrFrom, "The Cell Address is invalid.")
                    Exit Sub
                End If
                ErrorProvider1.Clear()
                If checkIfRangeExists(txt_CellAddrTo.Text) = False Then
                    ErrorProvider1.SetError(txt_CellAddrTo, "The Cell Address is invalid.")
                    Exit Sub
                End If
            End If

            Dim NewSheetName As String = ""
            If rb_Activesheet.Checked = True Then
                NewSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
            ElseIf rb_NewWorksheet.Checked = True Then

                ' Copy with After places the copy right after the active sheet and makes it
                ' active, so the rename below applies to the copy.
                Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.Name).Copy(After:=Globals.ThisAddIn.Application.Worksheets(Globals.ThisAddIn.Application.ActiveSheet.Name))
                Try
                    NewSheetName = txt_SheetName.Text.ToString()
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName
                Catch ex As Exception
                    ' If the rename fails, for example because the name is taken, the current
                    ' second is appended, as in "Sheet1_MergeCells_42"; a second failure falls to
                    ' the outer Catch.
                    NewSheetName = txt_SheetName.Text.ToString() & "_" & Now.Second
                    Globals.ThisAddIn.Application.ActiveSheet.Name = NewSheetName
                End Try
            End If
            ' Activating the target sheet first makes ActiveSheet, here and inside MergeCells,
            ' refer to it.
            Globals.ThisAddIn.Application.Sheets(NewSheetName).Select()
            ' With neither range option checked, whatever is already selected on that sheet is
            ' used.
            If rb_Range.Checked = True Then
                Globals.ThisAddIn.Application.ActiveSheet.Range(txt_CellAddrFrom.Text + ":" + txt_CellAddrTo.Text).Select()
            ElseIf rb_Worksheet.Checked = True Then
                Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Select()
            End If
            MergeCells()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Shows the range step, so the later steps are numbered 3 and 4.
    ''' </summary>
    Private Sub rb_Range_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Range.CheckedChanged
        If rb_Range.Checked = True Then
            grp_SelectRange.Enabled = True
            Label3.Visible = True
            Label4.Text = "STEP 3:"
            Label5.Text = "STEP 4:"
        End If
    End Sub

    ''' <summary>
    ''' Hides the range step and clears its boxes, so the later steps are renumbered 2 and 3.
    ''' </summary>
    Private Sub rb_Worksheet_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Worksheet.CheckedChanged
        If rb_Worksheet.Checked = True Then
            grp_SelectRange.Enabled = False
            txt_CellAddrFrom.Text = ""
            txt_CellAddrTo.Text = ""
            Label3.Visible = False
            Label4.Text = "STEP 2:"
            Label5.Text = "STEP 3:"
        End If
    End Sub

    ''' <summary>
    ''' Runs on both checking and unchecking, and each time replaces any typed name with one derived
    ''' from the active sheet.
    ''' </summary>
    Private Sub rb_NewWorksheet_CheckedChanged(sender As Object, e As EventArgs) Handles rb_NewWorksheet.CheckedChanged
        lbl_SheetName.Visible = True
        txt_SheetName.Visible = True
        Dim activeSheetName As String = ""
        activeSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        txt_SheetName.Text = activeSheetName + "_MergeCells"
        ' Excel limits sheet names to 31 characters. "Sheet1" gives "Sheet1_MergeCells" (17
        ' characters), while a 25-character name would give 36 and falls back to the name, cut
        ' to 29 characters, plus "_1".
        If txt_SheetName.Text.Length > 30 Then
            txt_SheetName.Text = activeSheetName.Substring(0, Math.Min(activeSheetName.Length, 29)) + "_1"
        End If
    End Sub
    Private Sub rb_Activesheet_CheckedChanged(sender As Object, e As EventArgs) Handles rb_Activesheet.CheckedChanged
        lbl_SheetName.Visible = False
        txt_SheetName.Visible = False
    End Sub
    Public Function checkIfRangeExists(ByVal reference As String) As Boolean
        checkIfRangeExists = False
        ' With Resume Next, an address Range cannot parse sets Err.Number instead of throwing, so
        ' the result stays False.
        On Error Resume Next
        Dim objRange As Excel.Range = Globals.ThisAddIn.Application.ActiveSheet.Range(reference)
        If Err.Number > 0 Then
        Else
            checkIfRangeExists = True
        End If
    End Function

    ''' <summary>
    ''' Turns alerts and screen updating back on, so the early Exit Sub paths in MergeCells also end
    ''' with them restored once the form closes.
    ''' </summary>
    Private Sub Frm_WrapMergeAutofit_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub btn_Cancel_Click(sender As Object, e As EventArgs) Handles btn_Cancel.Click
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Me.Close()
    End Sub

    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        Try
            ' The mode flags pick the help file, and every branch opens the same topic; failures
            ' are ignored.
            If eCAAT_BI_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "FormatCells.html#IDH_WrapMergeAutofit")
            ElseIf eCAAT_TS_SelectState = True Then
                Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "FormatCells.html#IDH_WrapMergeAutofit")
            Else
                Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FormatCells.html#IDH_WrapMergeAutofit")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using add As New Frm_TipOftheDay
            add.ShowDialog()
        End Using
    End Sub
End Class

' Changes the sign of numeric cell values on the active Excel sheet from a dialog. On load it
' lists the numeric field names in their column order and copies the current Excel selection into
' start and end range boxes. Two target radios choose between checked fields and a typed start/end
' range, and their handlers show the matching group box. Btn_OK runs the first checked operation
' (fix trailing minus, negative to positive, positive to negative, reverse, or negative to zero),
' selecting each cell through Excel and rewriting its value in place. Btn_OK turns alerts and
' screen updating off, and both Btn_OK and Btn_Cancel turn them back on.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop
Imports System.Reflection
Imports System.Resources
Imports System.Windows.Forms

Public Class Frm_ChangeSignOfValues
    ''' <summary>
    ''' The first Try fills the field list and the second prefills the range boxes; each absorbs its
    ''' own errors, so a failure in one does not stop the other.
    ''' </summary>
    Private Sub Frm_ChangeSignOfValues_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both branches assign the same QuickTip text, whatever eCAAT_TS_SelectState holds.
        If eCAAT_TS_SelectState Then
            QuickTip = "Change Sign Values"
        Else
            QuickTip = "Change Sign Values"
        End If
        Try
            Call GlobalVariable1.Stylize(Me)
            ' With no numeric fields there is nothing to list, so the form is disposed and Load
            ' returns before the checklist or the range boxes are filled.
            If gCFNum.Count = 0 Then
                MessageBox.Show("No numeric fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If
            ' The checklist keeps the order of gCFOrderFields but holds only names also in gCFNum;
            ' for example, order {Date, Amount, Name, Tax} with numeric {Tax, Amount} lists
            ' Amount, then Tax.
            Chk_SelectFlds.Items.Clear()
            For i = 0 To gCFOrderFields.Count - 1
                If gCFNum.Contains(gCFOrderFields.Item(i)) Then
                    Chk_SelectFlds.Items.Add(gCFOrderFields.Item(i))
                End If
            Next
        Catch ex As Exception
        End Try
        Try
            ' The address comes back absolute, so "$B$2:$D$10" becomes "B2:D10" and splits into
            ' "B2" and "D10". A single cell such as "$C$5" splits into one part, so index 1 raises
            ' an error that the Catch absorbs: the start box gets "C5" and the end box keeps its
            ' prior text.
            Dim Get_XL_Address As String = Globals.ThisAddIn.Application.Selection.Address
            Get_XL_Address = Get_XL_Address.Replace("$", "")
            Txt_StartingRange.Text = Get_XL_Address.Split(":")(0)
            Txt_EndingRange.Text = Get_XL_Address.Split(":")(1)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switching from one radio to the other raises CheckedChanged on both, so both handlers have
    ''' the same body. Whichever fires, the group box matching the checked radio is shown and the
    ''' other is hidden.
    ''' </summary>
    Private Sub Rb_SelectedFlds_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_SelectedFlds.CheckedChanged
        If Rb_SelectedFlds.Checked = True Then
            Grp_SelectNumericFlds.Visible = True
            Grp_SelectedRange.Visible = False
        ElseIf Rb_SelectedRange.Checked = True Then
            Grp_SelectNumericFlds.Visible = False
            Grp_SelectedRange.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same visibility rule as Rb_SelectedFlds_CheckedChanged, so either event leaves the two group
    ''' boxes in step with the radios.
    ''' </summary>
    Private Sub Rb_SelectedRange_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
        If Rb_SelectedFlds.Checked = True Then
            Grp_SelectNumericFlds.Visible = True
            Grp_SelectedRange.Visible = False
        ElseIf Rb_SelectedRange.Checked = True Then
            Grp_SelectNumericFlds.Visible = False
            Grp_SelectedRange.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Passes the field checklist to SelectAll when this box becomes checked and to UnSelectAll
    ''' when it is cleared.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)
        ElseIf Chk_SelectAll.Checked = False Then
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    ''' <summary>
    ''' Checks the chosen target, then applies the operation radios in a fixed order, so only the
    ''' first checked one runs. If no operation radio is checked, no cell changes but the form still
    ''' closes.
    ''' </summary>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts and screen updating stay off during the cell edits. They are turned back on at
        ' the end of this handler or in Btn_Cancel_Click.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        If Rb_SelectedFlds.Checked = True Then
            ' Fields mode needs at least one checked field, and range mode needs both boxes to be
            ' non-blank after Trim. On failure the handler returns with the form still open.
            If Chk_SelectFlds.CheckedItems.Count = 0 Then
                MessageBox.Show("Please select atleast one field to perform this function.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        If Rb_SelectedRange.Checked = True Then
            If Trim(Txt_StartingRange.Text) = "" Then
                MessageBox.Show("Please enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Trim(Txt_EndingRange.Text) = "" Then
                MessageBox.Show("Please enter endings range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        ' The progress bar starts only after the checks, so the early returns above never leave it
        ' running. EndProgressBar at the end stops it.
        Call GlobalVariable1.STartProgressBar()
        ' lastRow1 is the used-range row count, read once before any edit and used as the bottom
        ' row of every field column. A used range of A1:F500 gives 500, so each column is
        ' processed over rows 2 to 500.
        Dim lastRow1 = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        ' The sheet name is kept so the later branches can reselect this sheet and look up headers
        ' in its first row.
        Dim strSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Dim lastcederow As Object
        ' Trailing-sign fix: a value written with its minus at the end, such as "125-", is turned
        ' into a real negative number.
        If Rb_FixTrailingNegativeSigns.Checked = True Then
            If Rb_SelectedFlds.Checked = True Then
                For Fldcntr As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    Dim strFld As String = Nothing
                    Dim strRangeLastLetterAddress As String = Nothing
                    strFld = Chk_SelectFlds.CheckedItems(Fldcntr).ToString
                    ' Here each field is located with Find: a case-insensitive partial match on
                    ' formulas, searched by rows and starting after the active cell. The other
                    ' operations instead use an exact Match on row 1. The found cell is selected
                    ' so its address can be read next.
                    Globals.ThisAddIn.Application.Cells.Find(strFld, Globals.ThisAddIn.Application.ActiveCell, XlFindLookIn.xlFormulas, XlLookAt.xlPart, XlSearchOrder.xlByRows, XlSearchDirection.xlNext, False, Missing.Value, False).Select()
                    strRangeLastLetterAddress = Globals.ThisAddIn.Application.Selection.Address
                    ' REMOVEALPHA's result is used as the column part of the range selected next,
                    ' which covers rows 2 to lastRow1 of that column.
                    strRangeLastLetterAddress = GlobalVariable1.REMOVEALPHA(strRangeLastLetterAddress)
                    Globals.ThisAddIn.Application.Range(strRangeLastLetterAddress & "2:" & strRangeLastLetterAddress & "" & lastRow1 & "").Select()
                    Try
                        Dim intHgtCounter As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
                        Dim intWidthCounter As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
                        Dim lngColumn As Long = Globals.ThisAddIn.Application.ActiveCell.Column
                        ' 1048576 is the row count of a whole worksheet column. In that case only
                        ' the used-range row count is walked.
                        If intHgtCounter = 1048576 Then
                            intHgtCounter = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
                        End If
                        ' lngRow is the row of the selection's first cell, and it decides whether
                        ' the first row is treated as a header.
                        Dim lngRow As Integer = Globals.ThisAddIn.Application.ActiveCell.Row
                        Dim CellHgt As Integer, CellWdt As Integer
                        ' Cells are addressed relative to the selection, by row CellHgt and column
                        ' CellWdt, both starting at 1.
                        For CellHgt = 1 To intHgtCounter
                            For CellWdt = 1 To intWidthCounter
                                ' When the selection starts in row 1, CellHgt is raised to 2 on
                                ' the first pass, so row 1 is skipped. The remaining columns of
                                ' that pass then see CellHgt = 2 and take the Else branch, so row
                                ' 2 is still handled for every column before the outer loop moves
                                ' on to row 3.
                                If CellHgt = 1 And lngRow = 1 Then
                                    CellHgt = CellHgt + 1
                                    Dim Cl As Object = Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt)
                                    Try
                                        If Strings.Left(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value, 1) = "-" Then
                                        End If
                                        ' A value ending in "-" has that last character cut off
                                        ' and is multiplied by -1 through implicit conversion:
                                        ' "125-" gives "125", then -125. A value that does not
                                        ' convert, such as "abc-", raises an error that the Catch
                                        ' absorbs, and the cell keeps its value.
                                        If Strings.Right(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value, 1) = "-" Then
                                            Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value = -1 * Strings.Left(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value, Len(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value) - 1)
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Cl = Nothing
                                Else
                                    Dim Cl As Object = Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt)
                                    Try
                                        If Strings.Left(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value, 1) = "-" Then
                                        End If
                                        ' Same trailing-sign conversion as in the header-skip
                                        ' branch above, applied to every other cell.
                                        If Strings.Right(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value, 1) = "-" Then
                                            Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value = -1 * Strings.Left(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value, Len(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value) - 1)
                                        End If
                                    Catch ex As Exception
                                    End Try
                                    Cl = Nothing
                                End If
                            Next
                        Next
                    Catch ex As Exception
                    End Try
                    ' Find searches after the active cell, so A1 is reselected after each field.
                    ' The next field's search then starts from the top of the sheet again.
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Next
            ElseIf Rb_SelectedRange.Checked = True Then
                ' The typed range, e.g. "B2" and "D10" for B2:D10, is selected first, so the cells
                ' worked on are those of the two text boxes.
                Try
                    Globals.ThisAddIn.Application.Range(Trim(Txt_StartingRange.Text), Trim(Txt_EndingRange.Text)).Select()
                    Dim intHgtCounter As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
                    Dim intWidthCounter As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
                    Dim lngColumn As Long = Globals.ThisAddIn.Application.ActiveCell.Column
                    ' Unlike the fields branch, a whole-column range is cut to the last used row
                    ' number rather than to a count. A used range starting in row 3 with 498 rows
                    ' gives 3 + 498 - 1 = 500.
                    If intHgtCounter = 1048576 Then
                        intHgtCounter = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
                    End If
                    Dim lngRow As Integer = Globals.ThisAddIn.Application.ActiveCell.Row
                    Dim CellHgt As Integer, CellWdt As Integer
                    For CellHgt = 1 To intHgtCounter
                        For CellWdt = 1 To intWidthCounter
                            ' The extra intHgtCounter > 1 test means a one-row range in row 1,
                            ' such as B1 to D1, is processed rather than having its only row
                            ' skipped.
                            If CellHgt = 1 And lngRow = 1 And intHgtCounter > 1 Then
                                CellHgt = CellHgt + 1
                                Dim Cl As Object = Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt)
                                Try
                                    If Strings.Left(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value, 1) = "-" Then
                                    End If
                                    ' Same conversion as in the fields branch, so "80-" becomes
                                    ' -80, and values that fail to convert are left unchanged.
                                    If Strings.Right(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value, 1) = "-" Then
                                        Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value = -1 * Strings.Left(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value, Len(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value) - 1)
                                    End If
                                Catch ex As Exception
                                End Try
                                Cl = Nothing
                            Else
                                Dim Cl As Object = Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt)
                                Try
                                    If Strings.Left(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value, 1) = "-" Then
                                    End If
                                    If Strings.Right(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value, 1) = "-" Then
                                        Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value = -1 * Strings.Left(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value, Len(Globals.ThisAddIn.Application.Selection.Cells(CellHgt, CellWdt).Value) - 1)
                                    End If
                                Catch ex As Exception
                                End Try
                                Cl = Nothing
                            End If
                        Next
                    Next
                Catch ex As Exception
                End Try
            End If
        ElseIf Rb_NegativeToPositive.Checked = True Then
            ' Negative to positive: only cells below zero are rewritten, without their minus sign.
            If Rb_SelectedFlds.Checked = True Then
                For Fldcntr As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    Dim strFld As String = Nothing
                    Dim strRangeLastLetterAddress As String = Nothing
                    strFld = Chk_SelectFlds.CheckedItems(Fldcntr).ToString
                    ' Match type 0 finds the exact header text in row 1 of the saved sheet and
                    ' returns its column number; Excel's MATCH ignores case. A header in D1 gives
                    ' 4.
                    lastcederow = Globals.ThisAddIn.Application.WorksheetFunction.Match(strFld, Globals.ThisAddIn.Application.Sheets(strSheetName).Rows(1), 0)
                    ' Selecting the sheet by name makes it active, so the unqualified Range and
                    ' Cells calls below refer to it. The value stored in x is not used.
                    Dim x = Globals.ThisAddIn.Application.Worksheets(strSheetName).Select
                    ' The column runs from row 2, below the header, down to lastRow1.
                    Dim rng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, lastcederow), Globals.ThisAddIn.Application.Cells(lastRow1, lastcederow))
                    x = Nothing
                    rng.Select()
                    ' Value < 0 is false for an empty cell, so only negative cells are selected
                    ' and rewritten.
                    For Each c As Range In Globals.ThisAddIn.Application.Selection
                        If c.Value < 0 Then
                            c.Select()
                            Dim strVal As String = ""
                            ' The value is read as text and every "-" is removed, so -125 is
                            ' written back as "125".
                            strVal = Globals.ThisAddIn.Application.Selection.Value
                            strVal = strVal.Replace("-", "")
                            Globals.ThisAddIn.Application.Selection.Value = strVal
                        End If
                    Next
                Next
            ElseIf Rb_SelectedRange.Checked = True Then
                ' The typed range replaces the header lookup, and the same negative-only rewrite
                ' runs over every cell in it.
                Dim x = Globals.ThisAddIn.Application.Worksheets(strSheetName).Select
                Dim rng = Globals.ThisAddIn.Application.Range(Trim(Txt_StartingRange.Text), Trim(Txt_EndingRange.Text))
                x = Nothing
                rng.Select()
                For Each c As Range In Globals.ThisAddIn.Application.Selection
                    If c.Value < 0 Then
                        c.Select()
                        Dim strVal As String = ""
                        strVal = Globals.ThisAddIn.Application.Selection.Value
                        strVal = strVal.Replace("-", "")
                        Globals.ThisAddIn.Application.Selection.Value = strVal
                    End If
                Next
            End If
        ElseIf Rb_PositiveToNegative.Checked = True Then
            ' Positive to negative: negative cells are left alone, and every other non-empty cell
            ' gets a "-" prefix.
            If Rb_SelectedFlds.Checked = True Then
                For Fldcntr As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    Dim strFld As String = Nothing
                    Dim strRangeLastLetterAddress As String = Nothing
                    strFld = Chk_SelectFlds.CheckedItems(Fldcntr).ToString
                    lastcederow = Globals.ThisAddIn.Application.WorksheetFunction.Match(strFld, Globals.ThisAddIn.Application.Sheets(strSheetName).Rows(1), 0)
                    Dim x = Globals.ThisAddIn.Application.Worksheets(strSheetName).Select
                    Dim rng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, lastcederow), Globals.ThisAddIn.Application.Cells(lastRow1, lastcederow))
                    x = Nothing
                    rng.Select()
                    For Each c As Range In Globals.ThisAddIn.Application.Selection
                        ' Zero is not < 0, so it takes the ElseIf branch together with positive
                        ' values. Empty cells are left as they are.
                        If c.Value < 0 Then

                        ElseIf c.Value IsNot Nothing Then
                            ' The value is read as text and prefixed, so 40 is written back as
                            ' "-40".
                            c.Select()
                            Dim strVal As String = ""
                            strVal = Globals.ThisAddIn.Application.Selection.Value
                            strVal = "-" & strVal
                            Globals.ThisAddIn.Application.Selection.Value = strVal
                        End If
                    Next
                Next
            ElseIf Rb_SelectedRange.Checked = True Then
                ' Same prefixing rule, applied to every cell of the typed range.
                Dim x = Globals.ThisAddIn.Application.Worksheets(strSheetName).Select
                Dim rng = Globals.ThisAddIn.Application.Range(Trim(Txt_StartingRange.Text), Trim(Txt_EndingRange.Text))
                x = Nothing
                rng.Select()
                For Each c As Range In Globals.ThisAddIn.Application.Selection
                    If c.Value < 0 Then

                    ElseIf c.Value IsNot Nothing Then
                        c.Select()
                        Dim strVal As String = ""
                        strVal = Globals.ThisAddIn.Application.Selection.Value
                        strVal = "-" & strVal
                        Globals.ThisAddIn.Application.Selection.Value = strVal
                    End If
                Next
            End If
        ElseIf Rb_ReverseSignofallvalues.Checked = True Then
            ' Reverse: combines the two rules above in one pass over each column.
            If Rb_SelectedFlds.Checked = True Then
                For Fldcntr As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    Dim strFld As String = Nothing
                    Dim strRangeLastLetterAddress As String = Nothing
                    strFld = Chk_SelectFlds.CheckedItems(Fldcntr).ToString
                    lastcederow = Globals.ThisAddIn.Application.WorksheetFunction.Match(strFld, Globals.ThisAddIn.Application.Sheets(strSheetName).Rows(1), 0)
                    Dim x = Globals.ThisAddIn.Application.Worksheets(strSheetName).Select
                    Dim rng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, lastcederow), Globals.ThisAddIn.Application.Cells(lastRow1, lastcederow))
                    x = Nothing
                    rng.Select()
                    For Each c As Range In Globals.ThisAddIn.Application.Selection
                        ' Negatives lose their "-" and all other cells but empty ones get one
                        ' prefixed, so each cell is visited once and flipped exactly once.
                        If c.Value < 0 Then
                            ' -3 is written back as "3", while 3 takes the ElseIf branch and
                            ' becomes "-3".
                            c.Select()
                            Dim strVal As String = ""
                            strVal = Globals.ThisAddIn.Application.Selection.Value
                            strVal = strVal.Replace("-", "")
                            Globals.ThisAddIn.Application.Selection.Value = strVal
                        ElseIf c.Value IsNot Nothing Then
                            c.Select()
                            Dim strVal As String = ""
                            strVal = Globals.ThisAddIn.Application.Selection.Value
                            strVal = "-" & strVal
                            Globals.ThisAddIn.Application.Selection.Value = strVal
                        End If
                    Next
                Next
            ElseIf Rb_SelectedRange.Checked = True Then
                ' Same reversal, applied to every cell of the typed range.
                Dim x = Globals.ThisAddIn.Application.Worksheets(strSheetName).Select
                Dim rng = Globals.ThisAddIn.Application.Range(Trim(Txt_StartingRange.Text), Trim(Txt_EndingRange.Text))
                x = Nothing
                rng.Select()
                For Each c As Range In Globals.ThisAddIn.Application.Selection
                    If c.Value < 0 Then
                        c.Select()
                        Dim strVal As String = ""
                        strVal = Globals.ThisAddIn.Application.Selection.Value
                        strVal = strVal.Replace("-", "")
                        Globals.ThisAddIn.Application.Selection.Value = strVal
                    ElseIf c.Value IsNot Nothing Then
                        c.Select()
                        Dim strVal As String = ""
                        strVal = Globals.ThisAddIn.Application.Selection.Value
                        strVal = "-" & strVal
                        Globals.ThisAddIn.Application.Selection.Value = strVal
                    End If
                Next
            End If
        ElseIf Rb_ChangeNegativeToZero.Checked = True Then
            ' Negative to zero: positive, zero and empty cells keep their values.
            If Rb_SelectedFlds.Checked = True Then
                For Fldcntr As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    Dim strFld As String = Nothing
                    Dim strRangeLastLetterAddress As String = Nothing
                    strFld = Chk_SelectFlds.CheckedItems(Fldcntr).ToString
                    lastcederow = Globals.ThisAddIn.Application.WorksheetFunction.Match(strFld, Globals.ThisAddIn.Application.Sheets(strSheetName).Rows(1), 0)
                    Dim x = Globals.ThisAddIn.Application.Worksheets(strSheetName).Select
                    Dim rng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, lastcederow), Globals.ThisAddIn.Application.Cells(lastRow1, lastcederow))
                    x = Nothing
                    rng.Select()
                    For Each c As Range In Globals.ThisAddIn.Application.Selection
                        If c.Value < 0 Then
                            c.Select()
                            ' Each negative is overwritten with "0", so -7 becomes "0".
                            Globals.ThisAddIn.Application.Selection.Value = "0"
                        End If
                    Next
                Next
            ElseIf Rb_SelectedRange.Checked = True Then
                Dim x = Globals.ThisAddIn.Application.Worksheets(strSheetName).Select
                Dim rng = Globals.ThisAddIn.Application.Range(Trim(Txt_StartingRange.Text), Trim(Txt_EndingRange.Text))
                x = Nothing
                rng.Select()
                For Each c As Range In Globals.ThisAddIn.Application.Selection
                    If c.Value < 0 Then
                        c.Select()
                        Globals.ThisAddIn.Application.Selection.Value = "0"
                    End If
                Next
            End If
        End If
        ' Runs after any operation branch, or after none if no operation radio was checked. It
        ' stops the progress bar, closes the dialog and restores the two Excel flags.
        Call GlobalVariable1.EndProgressBar()
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Closes without changing any cell and turns alerts and screen updating back on, since Btn_OK
    ''' may have switched them off before a check failed.
    ''' </summary>
    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Opens the same topic page from one of two help files, chosen by eCAAT_TS_SelectState.
    ''' </summary>
    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_TS_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ChangeSignOfValues.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ChangeSignOfValues.html")
        End If
    End Sub

    ''' <summary>
    ''' The Using block disposes the tip form once its modal dialog closes.
    ''' </summary>
    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using objfr As New Frm_TipOftheDay
            objfr.ShowDialog()
        End Using
    End Sub
End Class

' Fills the blank cells of worksheet columns with the value of the nearest filled cell above,
' working on the active sheet of the host Excel application. The load handler fills and styles the
' column check list. Btn_OK_Click does all the work in one of two modes: for ticked column names
' it finds each header in row 1, or for a typed start and end cell it walks the columns in
' between. For each column it clears cells that read as empty text, picks the true blanks with
' SpecialCells, writes a formula pointing one row up, then turns those formulas into values. The
' radio-button and key handlers keep the two sets of inputs enabled in turn and limit the address
' boxes to letters and digits. Option Compare Text makes the header match and the "" tests below
' ignore case.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Text.RegularExpressions

Public Class Frm_FillfromAbove
    ''' <summary>
    ''' The four branches set the same tip text. Errors from styling, from filling the list, or from
    ''' preselecting item 0 of an empty list are swallowed so the form still opens; SetSelected only
    ''' highlights the first item and does not tick it.
    ''' </summary>
    Private Sub Frm_FillfromAbove_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set the tool tip according to the product... 
        If eCAAT_Pro_SelectState = True Then
            QuickTip = "Fill Form Above Cells"
        ElseIf eCAAT_BI_SelectState = True Then
            QuickTip = "Fill Form Above Cells"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Fill Form Above Cells"
        Else
            QuickTip = "Fill Form Above Cells"
        End If


        Try
            Stylize(Me)
            ' Add Fields in Check List Box***
            AddGroupByFieldsPre(Me.chkl_SelectCol)
            Try
                chkl_SelectCol.SetSelected(0, True)
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim l_col As New List(Of String)
        ' The sheet name is kept so the code can go back to this sheet with
        ' Worksheets(ws_ID).Select() before each range is built from the application's Cells.
        Dim ws_ID As String = Globals.ThisAddIn.Application.ActiveSheet.Name
        UnprotectSheetByPassword(ws_ID)
        Distinct = DistinctOps.ALL

        Try
            STartProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = False
            Globals.ThisAddIn.Application.DisplayAlerts = False

            If Me.rb_SelectColumn.Checked = True Then
                Dim i As Integer = 1
                For i = 0 To chkl_SelectCol.Items.Count - 1
                    If chkl_SelectCol.GetItemChecked(i) = True Then
                        l_col.Add(chkl_SelectCol.Items.Item(i).ToString)
                    End If
                Next
                ' No ticked column: the settings turned off above are restored and the form stays
                ' open for another try.
                If l_col.Count = 0 Then
                    EndProgressBar()
                    MessageBox.Show("Select columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Exit Sub
                Else

                    Dim sField As String
                    Dim sFname As String = Nothing
                    Dim lcol As Integer = 0
                    ' The last row to fill is the UsedRange row count; for example 500 used rows
                    ' gives a fill range of rows 3 to 500 in each chosen column.
                    Dim lCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                    Dim rCount As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

                    For SelectCol = 0 To l_col.Count - 1

                        sField = Nothing
                        sFname = Nothing
                        lcol = Nothing

                        sField = l_col.Item(SelectCol).ToString
                        ' Both the list text and each header lose every character outside A-Z,
                        ' a-z, 0-9 and _, so "Invoice No." matches a header "invoice no". The
                        ' first matching column wins because of Exit For.
                        sFname = Regex.Replace(sField, "[^A-Za-z0-9_]", "")


                        '-----find col no
                        Try
                            Dim ColCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
                            Dim currentcol_p1 As String = Nothing
                            For i = 1 To ColCount

                                currentcol_p1 = Nothing
                                currentcol_p1 = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, i).Value
                                ' An empty header cell gives Nothing, which If turns into "" so
                                ' Regex.Replace gets a string; numeric headers are compared as
                                ' their text.
                                currentcol_p1 = Regex.Replace(If(currentcol_p1, ""), "[^A-Za-z0-9_]", "")

                                If currentcol_p1 = sFname Then
                                    lcol = i
                                    Exit For
                                End If
                            Next
                        Catch

                        End Try

                        Try
                            ' lcol of 0 means no header matched. Choosing OK switches to range
                            ' mode and leaves the form open so the user can type a range.
                            If lcol = 0 Then
                                EndProgressBar()
                                If MessageBox.Show("There is no name for selected column.Please use ""Select Range"" to perform this function.", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                                    Me.rb_selectRange.Checked = True
                                    Exit Sub
                                Else
                                    Globals.ThisAddIn.Application.ScreenUpdating = True
                                    Globals.ThisAddIn.Application.DisplayAlerts = True
                                    Me.Close()
                                End If
                            End If
                        Catch ex As Exception
                            EndProgressBar()
                            If MessageBox.Show("There is no name for selected column.Please use ""Select Range"" to perform this function.", "eCAAT", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                                EndProgressBar()
                                Me.rb_selectRange.Checked = True
                                Exit Sub
                            Else
                                Globals.ThisAddIn.Application.ScreenUpdating = True
                                Globals.ThisAddIn.Application.DisplayAlerts = True
                                Me.Close()
                            End If
                        End Try

                        Globals.ThisAddIn.Application.Worksheets(ws_ID).Select()

                        Dim rng As Excel.Range
                        ' The range starts at row 3, so rows 1 and 2 of the column are never
                        ' filled.
                        rng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(3, lcol), Globals.ThisAddIn.Application.Cells(lCount, lcol))

                        rng.Select()
                        Dim lformat As String
                        lformat = Nothing
                        ' After rng.Select the active cell is the row-3 cell, and its number
                        ' format is reapplied to the filled cells later because writing values can
                        ' change it.
                        lformat = Globals.ThisAddIn.Application.ActiveCell.NumberFormat
                        Dim currentcell As String
                        currentcell = Nothing

                        ' A cell whose value reads as "" is cleared of contents and formats. Excel
                        ' does not count a cell that holds empty text as blank, so clearing it
                        ' lets SpecialCells(xlCellTypeBlanks) pick it up below.
                        Try
                            For Each element As Excel.Range In rng
                                currentcell = element.Value
                                If currentcell = "" Then
                                    element.Clear()
                                End If
                            Next
                        Catch exCC As Exception
                        End Try

                        ' Stpoint becomes the row of the first blank in rng; for example the
                        ' address "$C$7" splits into "", "C", "7", and item 2 gives row 7. If no
                        ' cell is blank it stays 1, so rng2 then starts at the header row.
                        Dim Stpoint As Integer = 1
                        rng.Select()
                        Try
                            For Each element As Excel.Range In rng
                                currentcell = element.Value
                                If currentcell = "" Then
                                    Stpoint = Split(element.Address, "$")(2)
                                    Exit For
                                End If
                            Next
                        Catch

                        End Try

                        Globals.ThisAddIn.Application.Worksheets(ws_ID).Select()
                        Dim rng2 = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(Stpoint, lcol), Globals.ThisAddIn.Application.Cells(lCount, lcol))
                        rng2.Select()

                        Try
                            ' With more than one cell selected, SpecialCells looks only inside the
                            ' selection, and Intersect keeps just the rng2 cells. If there are no
                            ' blanks SpecialCells raises an error and the Catch branch runs.
                            Globals.ThisAddIn.Application.Intersect(rng2, Globals.ThisAddIn.Application.Selection.SpecialCells(Excel.XlCellType.xlCellTypeBlanks)).Select()
                            Globals.ThisAddIn.Application.Selection.ClearContents()
                            ' Each blank gets a formula pointing at the cell directly above, so a
                            ' run resolves in a chain: with A in row 5 and rows 6 and 7 blank, row
                            ' 6 points to row 5 and row 7 to row 6, and both show A.
                            Globals.ThisAddIn.Application.Selection.FormulaR1C1 = "=R[-1]C"
                            For Each ar As Excel.Range In Globals.ThisAddIn.Application.Selection.Areas
                                ' Formulas are replaced by their values one area at a time,
                                ' because Value read from a multi-area range returns only the
                                ' first area.
                                ar.Value = ar.Value
                            Next

                            Globals.ThisAddIn.Application.Selection.NumberFormat = lformat
                            Globals.ThisAddIn.Application.Cells(1, 1).select
                        Catch ex1 As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.Range("A1:A1").select
                            EndProgressBar()
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Me.Close()
                        End Try

                    Next SelectCol
                End If

            ElseIf Me.rb_selectRange.Checked = True Then

                ' Both boxes must hold text. Otherwise only the message is shown and the form
                ' stays open.
                If txt_from.Text = "" Or txt_To.Text = "" Then
                    MessageBox.Show("Input range to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else

                    Dim srange As String = Nothing
                    ' Spaces are removed and the text is read as an A1-style cell address such as
                    ' "B2". Text Excel cannot parse makes Range throw, which reaches the outer
                    ' Catch.
                    srange = Trim(Replace(txt_from.Text.ToString, " ", ""))
                    Dim erange As String = Nothing
                    erange = Trim(Replace(txt_To.Text.ToString, " ", ""))

                    Dim lStCol As Integer = 1
                    lStCol = Globals.ThisAddIn.Application.Range(srange).Column

                    Dim lStrow As Integer = 1
                    lStrow = Globals.ThisAddIn.Application.Range(srange).Row

                    Dim lEdCol As Integer = 1
                    lEdCol = Globals.ThisAddIn.Application.Range(erange).Column

                    Dim lEdrow As Integer = 1
                    lEdrow = Globals.ThisAddIn.Application.Range(erange).Row

                    ' irow runs over column numbers, not rows: from B2 to D10 fills columns 2 to
                    ' 4, each from row 2 to row 10. If the end column is left of the start,
                    ' nothing runs. In this mode there is no first-blank search and no
                    ' number-format restore.
                    For irow As Integer = lStCol To lEdCol
                        Globals.ThisAddIn.Application.Worksheets(ws_ID).Select()

                        Dim rng As Excel.Range
                        rng = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(lStrow, irow), Globals.ThisAddIn.Application.Cells(lEdrow, irow))

                        rng.Select()

                        Dim currentcell As String
                        currentcell = Nothing

                        Try
                            For Each element As Excel.Range In rng
                                currentcell = element.Value
                                If currentcell = "" Then
                                    element.Clear()
                                End If
                            Next
                        Catch ex As Exception
                        End Try

                        Try
                            ' If the range's top cell is blank, its formula points at the row just
                            ' above the range, so that value is copied in.
                            Globals.ThisAddIn.Application.Intersect(rng, Globals.ThisAddIn.Application.Selection.SpecialCells(Excel.XlCellType.xlCellTypeBlanks)).Select()
                            Globals.ThisAddIn.Application.Selection.ClearContents()
                            Globals.ThisAddIn.Application.Selection.FormulaR1C1 = "=R[-1]C"
                            For Each ar As Excel.Range In Globals.ThisAddIn.Application.Selection.Areas
                                ar.Value = ar.Value
                            Next
                        Catch ex As Exception
                            Globals.ThisAddIn.Application.ActiveSheet.Range("A1:A1").select
                            EndProgressBar()
                            Globals.ThisAddIn.Application.ScreenUpdating = True
                            Globals.ThisAddIn.Application.DisplayAlerts = True
                            Me.Close()
                        End Try

                    Next
                End If
            End If
            ' Released
            Globals.ThisAddIn.Application.ActiveSheet.Range("A1:A1").select

            ' Normal finish: the progress bar is ended and screen updating and alerts are turned
            ' back on before the form closes.
            EndProgressBar()
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Me.Close()
        Catch ex As Exception

            ' Released
            EndProgressBar()
            ' Any error not caught inside, such as an unreadable address, restores the same
            ' settings and shows the exception text.
            Globals.ThisAddIn.Application.ScreenUpdating = True
            Globals.ThisAddIn.Application.DisplayAlerts = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Ticking the box checks every column in the list, and unticking it clears all of them.
    ''' </summary>
    Private Sub chk_selectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chk_selectAll.CheckedChanged
        If chk_selectAll.Checked = True Then
            SelectAll(chkl_SelectCol)
        Else
            UnSelectAll(chkl_SelectCol)
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' This handler and rb_selectRange_CheckedChanged mirror each other. When the pair switches
    ''' both run, and they leave the same state: the check list and select-all are enabled only in
    ''' column mode, the address boxes only in range mode.
    ''' </summary>
    Private Sub rb_SelectColumn_CheckedChanged(sender As Object, e As EventArgs) Handles rb_SelectColumn.CheckedChanged
        If rb_SelectColumn.Checked = True Then
            chkl_SelectCol.Enabled = True
            chk_selectAll.Enabled = True

            txt_from.Enabled = False
            txt_To.Enabled = False
        ElseIf rb_SelectColumn.Checked = False Then
            chkl_SelectCol.Enabled = False
            chk_selectAll.Enabled = False

            txt_from.Enabled = True
            txt_To.Enabled = True
        End If
    End Sub

    Private Sub rb_selectRange_CheckedChanged(sender As Object, e As EventArgs) Handles rb_selectRange.CheckedChanged
        If rb_selectRange.Checked = True Then
            chkl_SelectCol.Enabled = False
            chk_selectAll.Enabled = False

            txt_from.Enabled = True
            txt_To.Enabled = True
        ElseIf rb_selectRange.Checked = False Then
            chkl_SelectCol.Enabled = True
            chk_selectAll.Enabled = True

            txt_from.Enabled = False
            txt_To.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus to the other address box; txt_To_KeyDown moves it back.
    ''' </summary>
    Private Sub txt_from_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_from.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt_To.Focus()
        End If
    End Sub

    Private Sub txt_from_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_from.KeyPress
        ' Only backspace (8), a to z (97 to 122), A to Z (65 to 90) and 0 to 9 (48 to 57) get
        ' through. Any other typed key, including space, $ and :, is dropped by setting KeyChar to
        ' 0 and Handled, so a typed address looks like "B2".
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 97 Or Asc(e.KeyChar) > 122 Then
                If Asc(e.KeyChar) < 65 Or Asc(e.KeyChar) > 90 Then
                    If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                        e.KeyChar = ChrW(0)
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txt_To_KeyDown(sender As Object, e As KeyEventArgs) Handles txt_To.KeyDown
        If e.KeyCode = Keys.Enter Then
            txt_from.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same character filter as txt_from_KeyPress.
    ''' </summary>
    Private Sub txt_To_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_To.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 97 Or Asc(e.KeyChar) > 122 Then
                If Asc(e.KeyChar) < 65 Or Asc(e.KeyChar) > 90 Then
                    If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                        e.KeyChar = ChrW(0)
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The help file depends on the product flag, checked in this order: BI, TS, Pro, then the
    ''' default. Only the TS file uses the topic name "FillFromAbove.html".
    ''' </summary>
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "FillFromAboveCells.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "FillFromAbove.html")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "FillFromAboveCells.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FillFromAboveCells.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog once it is closed.
        Using frm_t = New Frm_TipOftheDay()
            frm_t.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Which cells the fill acts on; Btn_OK sets ALL (every blank cell of the chosen columns).
    ''' </summary>
    Private Enum DistinctOps
        ALL
    End Enum
    Private Distinct As DistinctOps

    ''' <summary>
    ''' Lifts the protection of the sheet named SheetName (protected without a password) so the
    ''' fill can write to it. A sheet that is not protected, or whose protection needs a password,
    ''' is left as it is.
    ''' </summary>
    Private Sub UnprotectSheetByPassword(ByVal SheetName As String)
        Try
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(SheetName).Unprotect()
        Catch ex As Exception
        End Try
    End Sub
End Class

' Handles the other-field pattern settings and column-wide edits on the active Excel sheet, with
' Option Compare Text making this file's = string comparisons ignore case. Choosing a field in
' Cbo_OtherField finds its column through gCFOrderFields, reads that column's first non-blank data
' cell and turns it into a C/N/S character-class pattern that fills the default-format box and
' character count. The radio buttons and key handler shape what can be typed into Txt_OthersValue,
' while the check boxes and buttons toggle groups or open modal dialogs. NonNumeric first saves an
' undo copy of the workbook, then rewrites the selected cells, and EmptyColumn deletes header-only
' columns; both turn screen updating off while they run and back on at the end.
Option Compare Text
Imports System.IO
Imports con = SolroTix.Config
Imports SolroTix.GlobalVariable1
Imports System.Text.RegularExpressions
Imports System.Windows.Forms.DataVisualization.Charting
Imports excel = Microsoft.Office.Interop.Excel


Partial Public Class Frm_PANValidation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the Click of both radio buttons, but only multi mode sets a limit of 30 characters;
    ''' choosing single leaves MaxLength at whatever it held before.
    ''' </summary>
    Private Sub RBtn_Multiple_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RBtn_Multiple.Click, RBtn_Single.Click
        If RBtn_Multiple.Checked = True Then
            Txt_OthersValue.MaxLength = 30
        ElseIf RBtn_Single.Checked = True Then
        End If
    End Sub

    Private Sub Txt_OthersValue_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_OthersValue.KeyPress
        If RBtn_Multiple.Checked = True Then
            ' In multi mode a comma is appended before each non-backspace key when the text length
            ' is odd, and the caret moves to the end so the key's own character lands after it:
            ' typing A then B gives A, then A,B. Commas are added only while the text is 21
            ' characters or shorter.
            If Asc(e.KeyChar) <> 8 And (Len(Txt_OthersValue.Text) = 1 Or Len(Txt_OthersValue.Text) = 3 Or Len(Txt_OthersValue.Text) = 5 Or Len(Txt_OthersValue.Text) = 7 Or Len(Txt_OthersValue.Text) = 9 Or Len(Txt_OthersValue.Text) = 11 Or Len(Txt_OthersValue.Text) = 13 Or Len(Txt_OthersValue.Text) = 15 Or Len(Txt_OthersValue.Text) = 17 Or Len(Txt_OthersValue.Text) = 19 Or Len(Txt_OthersValue.Text) = 21) Then
                Txt_OthersValue.Text = Txt_OthersValue.Text.Insert(Txt_OthersValue.TextLength, ",")
                Txt_OthersValue.SelectionStart = Txt_OthersValue.TextLength
            ElseIf Len(Txt_OthersValue.Text) = 2 Or Len(Txt_OthersValue.Text) = 4 Or Len(Txt_OthersValue.Text) = 6 Or Len(Txt_OthersValue.Text) = 8 Or Len(Txt_OthersValue.Text) = 10 Or Len(Txt_OthersValue.Text) = 12 Or Len(Txt_OthersValue.Text) = 14 Or Len(Txt_OthersValue.Text) = 16 Or Len(Txt_OthersValue.Text) = 18 Or Len(Txt_OthersValue.Text) = 20 Or Len(Txt_OthersValue.Text) = 22 Then
                Try
                    Txt_OthersValue.Text = Mid(Txt_OthersValue.Text, 0, Txt_OthersValue.TextLength - 1)
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    Private Sub Nud_OtherStartPos_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Nud_OtherStartPos.ValueChanged
        ' Single and multiple choices are offered only when start and end positions are equal;
        ' this runs only when the start value changes, so editing the end position alone leaves
        ' the buttons as they are.
        If Nud_OtherStartPos.Value = Nud_OtherEndPos.Value Then
            RBtn_Single.Visible = True
            RBtn_Multiple.Visible = True
        Else
            RBtn_Single.Visible = False
            RBtn_Multiple.Visible = False
        End If
    End Sub

    Private Sub Cbo_OtherField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_OtherField.SelectedIndexChanged
        Dim AlphabetPattern As String = "^[a-zA-Z]"
        Dim NumericPattern As String = "^[0-9]"
        Dim SpacePattern As String = " "
        Dim Str_Variable As String
        Dim Str_Format As String = Nothing
        Dim Str_FixedVariable As String = Nothing
        Dim StrFormat As String
        Dim I As Integer
        Dim StrRows As String = "[" & Cbo_OtherField.SelectedItem & "]"
        Dim CurrentCellRow As Integer
        Dim LastRow As Integer
        Dim TRow As Integer = 2

        ' The used range's row count bounds the downward scan below.
        LastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

        Try

            ' The column number is the field's index in gCFOrderFields plus one; if several
            ' entries match, the last match sets StrFormat.
            For I = 0 To gCFOrderFields.Count - 1
                If gCFOrderFields(I) = Cbo_OtherField.SelectedItem.ToString Then
                    ' The scan starts at row 2, below the header, and moves down past blank cells.
                    ' If it passes the last used row first, the sub exits and the current format
                    ' is kept.
                    Do While Globals.ThisAddIn.Application.ActiveSheet.Cells(TRow, I + 1).Value Is DBNull.Value Or Globals.ThisAddIn.Application.ActiveSheet.Cells(TRow, I + 1).Value = ""
                        TRow = TRow + 1
                        If TRow > LastRow Then
                            StrRows = Cbo_OtherField.SelectedItem.ToString
                            Exit Sub
                        End If
                    Loop
                    StrFormat = Globals.ThisAddIn.Application.ActiveSheet.Cells(TRow, I + 1).Value
                End If
            Next

            ' If no entry matched, StrFormat is still unset, this line throws, and the catch
            ' leaves the format controls and Btn_Ok untouched.
            Dim Chr() As Char = StrFormat.ToString.ToCharArray
            ' Each character becomes C for an ASCII letter, N for a digit and S for anything else,
            ' so a sample of AB12-3 gives CCNNSN and a character count of 6.
            For count As Integer = 0 To Chr.Count - 1
                Dim TmpChr As String = Nothing
                TmpChr = Chr(count)
                Dim am As Match = Regex.Match(TmpChr, AlphabetPattern)
                Dim nm As Match = Regex.Match(TmpChr, NumericPattern)
                If am.Success Then
                    Str_FixedVariable += "C"
                ElseIf nm.Success Then
                    Str_FixedVariable += "N"
                Else
                    Str_FixedVariable += "S"
                End If
            Next

            Txt_OthersDefaultFormat.Text = Str_FixedVariable
            ' Setting the up-down throws if the length lies outside its range, in which case
            ' Btn_Ok is not enabled.
            Nud_OtherNoOFChar.Value = Txt_OthersDefaultFormat.TextLength
            Btn_Ok.Enabled = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        ' Lst_SelInputFld is selected or unselected as a whole to match the box's new state.
        If Chk_LstSelFldSelAll.Checked = True Then
            SelectAll(Lst_SelInputFld)
        Else
            UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the dialog closes; the condition box then takes whatever
    ''' gSoAPAnalyticalFilter holds, and the form is disposed only after that read.
    ''' </summary>
    Private Sub CmdFX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdFX.Click
        Dim frm As New FrmAnaliticalFilter
        frm.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Saves an undo copy of the active workbook, then rewrites each selected cell as text built
    ''' from REMOVENUMERICAadhar of its old value.
    ''' </summary>
    Private Sub NonNumeric()
        Dim StrPath As String = Nothing

        UndoFileLocation = Nothing
        UndoFileName = Nothing

        Try
            Dim strDir As String = Nothing
            Dim Temp As String
            strDir = Globals.ThisAddIn.Application.ActiveWorkbook.Path
            UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
            Temp = Globals.ThisAddIn.Application.ActiveWorkbook.Name.ToString()
            Dim s() As String
            ' The split is at the last dot only, so Book.v2.xlsx gives Book.v2 and xlsx, and the
            ' copy becomes Book.v2_undo.xlsx in the same folder; a name with no dot has no s(1),
            ' which sends control to the catch.
            s = Regex.Split(Temp, "\.(?=[^.]*$)")
            s(0) = s(0) & "_undo"
            ' Any earlier undo copy of that name is deleted before SaveCopyAs writes the new one.
            System.IO.File.Delete(strDir & "\" & s(0) & "." & s(1))


            UndoFileLocation = strDir & "\" & s(0) & "." & s(1) & ""
            CType(Globals.ThisAddIn.Application.ActiveWorkbook, excel._Workbook).SaveCopyAs(UndoFileLocation)
        Catch ex As Exception
            ' With no undo copy, the user chooses whether to go on; any answer but Yes leaves the
            ' sheet untouched.
            UndoFileLocation = Nothing
            If MessageBox.Show("Undo Operations is not Possible. Do you want to continue?", "eCAAT", MessageBoxButtons.YesNo, MessageBoxIcon.Information) <> DialogResult.Yes Then Exit Sub
        End Try

        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            StartPrB()

            Dim row As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim MyColumn As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            Dim x As Integer
            Dim y As Integer
            Dim Temp As Object
            Dim MyStartColumnName As Long = Globals.ThisAddIn.Application.ActiveCell.Column

            ' A count of 1048576 rows means whole columns are selected, so it is cut to the last
            ' used row: a used range starting at row 3 with 10 rows gives 12.
            If row = 1048576 Then
                row = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If

            Dim ActCellRow As Integer = Globals.ThisAddIn.Application.ActiveCell.Row

            For x = 1 To row
                For y = 1 To MyColumn
                    ' When the active cell is in row 1, x is bumped to 2 on the first pass so the
                    ' header is skipped; later columns then see x = 2 and take the Else branch,
                    ' and the outer Next goes on from 3. A five-row selection from row 1 thus
                    ' rewrites rows 2 to 5.
                    If x = 1 And ActCellRow = 1 Then
                        x = x + 1
                        Temp = Globals.ThisAddIn.Application.Selection.Cells(x, y)
                        Try
                            ' The leading apostrophe makes Excel store the result as text; an
                            ' error on one cell is swallowed and that cell keeps its old value.
                            Globals.ThisAddIn.Application.Selection.Cells(x, y).value = "'" & REMOVENUMERICAadhar(Globals.ThisAddIn.Application.Selection.Cells(x, y).value)
                        Catch ex As Exception
                        End Try
                        Temp = Nothing
                    Else
                        Temp = Globals.ThisAddIn.Application.Selection.Cells(x, y)
                        Try
                            Globals.ThisAddIn.Application.Selection.Cells(x, y).value = "'" & REMOVENUMERICAadhar(Globals.ThisAddIn.Application.Selection.Cells(x, y).value)
                        Catch ex As Exception
                        End Try
                        Temp = Nothing
                    End If

                Next
            Next
            With Globals.ThisAddIn.Application.ActiveSheet
                .Cells(1, 1).Select()
            End With
            ' EndPrb is called on both the normal and the error path of this block.
            EndPrb()
        Catch ex As Exception
            EndPrb()
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Removes every used column that holds nothing but a header, then autofits all columns.
    ''' </summary>
    Private Sub EmptyColumn()
        ' Alerts are off so the deletions raise no prompts; both settings are restored after the
        ' try, whether or not it fails.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            Dim MyLastColumn As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            Dim I As Long

            ' Columns are walked right to left because a deletion shifts the columns to its right,
            ' and going leftward keeps the indices still to visit unchanged.
            For I = MyLastColumn To 1 Step -1
                ' A column whose one filled cell is its header holds only that header, and is
                ' deleted.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(I)) = 1 Then
                    ' If row 1 is empty, the one filled cell lies lower down, so the column is
                    ' kept.
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, I).value Is Nothing Then
                    Else

                        Globals.ThisAddIn.Application.ActiveSheet.Columns(I).EntireColumn.Delete()
                    End If
                End If
            Next I
            Globals.ThisAddIn.Application.ActiveSheet.columns.autofit()
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        ' All nine check boxes follow the select-all box, so unchecking it clears every one of
        ' them, including any that were checked one by one.
        If Chk_SelectAll.Checked = True Then
            Chk_Normal.Checked = True
            Chk_TaxCollector.Checked = True
            Chk_TaxDeductor.Checked = True
            Chk_NonResidentForeigntaxpayers.Checked = True
            Chk_InputServiceDistributor.Checked = True
            Chk_UnBodies.Checked = True
            Chk_OtherNotofiedPersons.Checked = True
            Chk_TaxReturnPreparer.Checked = True
            Chk_TemporaryID.Checked = True

        Else
            Chk_Normal.Checked = False
            Chk_TaxCollector.Checked = False
            Chk_TaxDeductor.Checked = False
            Chk_NonResidentForeigntaxpayers.Checked = False
            Chk_InputServiceDistributor.Checked = False
            Chk_UnBodies.Checked = False
            Chk_OtherNotofiedPersons.Checked = False
            Chk_TaxReturnPreparer.Checked = False
            Chk_TemporaryID.Checked = False

        End If
    End Sub

    Private Sub Rb_Select_StateCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Select_StateCode.Click
        Try
            ' The dialog opens only when the click leaves the button checked, and Using disposes
            ' it once it closes.
            If Rb_Select_StateCode.Checked = True Then
                Using StCode As New Frm_StateCode
                    StCode.ShowDialog()
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Rb_Select_Assess_Type_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_Select_Assess_Type.Click
        Try
            ' Same pattern as the state-code button, using the assessee-type dialog.
            If Rb_Select_Assess_Type.Checked = True Then
                Using StCode As New Frm_AssesseeType
                    StCode.ShowDialog()
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

End Class

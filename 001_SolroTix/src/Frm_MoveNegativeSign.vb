' A worksheet tool that turns text values with a trailing minus sign, such as "150-", into
' negative numbers in the active Excel sheet. The load handler fills the field list from
' gCFOrderFields and copies the current selection's address into the range boxes. The OK handler
' checks the input, saves an undo copy of the workbook and then selects the cells to change. In
' fields mode that means each checked header's column below row 1; in range mode it is the typed
' range. MoveNegativeSign then rewrites the selected cells, so the selection must be set before it
' is called.
Option Compare Text

Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel

Public Class Frm_MoveNegativeSign

    Private Sub Frm_MoveNegativeSign_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Move (-) Sign To Front"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Move (-) Sign To Front"
        Else
            QuickTip = "Move (-) Sign To Front"
        End If

        Try
            Stylize(Me)
            ' The guard tests gCFAllFields, but the list is filled from gCFOrderFields. Returning
            ' after Dispose skips both the list fill and the range prefill.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Dispose()
                Application.DoEvents()
                Return
            End If

            Chk_SelectFlds.Items.Clear()
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(gCFOrderFields(i))
            Next
        Catch ex As Exception
        End Try

        Try
            ' Worked example: "$B$2:$D$10" becomes "B2:D10", giving "B2" and "D10". A single cell
            ' such as "$B$2" has no colon, so index 1 throws after the start box is already set.
            ' The end box keeps its old text.
            Dim str As String = Globals.ThisAddIn.Application.Selection.Address
            str = str.Replace("$", "")
            Txt_StartingRange.Text = str.Split(CChar(":"))(0)
            Txt_EndingRange.Text = str.Split(CChar(":"))(1)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each radio handler shows one group and hides the other, so only the active mode's inputs are
    ''' visible.
    ''' </summary>
    Private Sub Rb_SelectedFields_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SelectedFields.CheckedChanged
        If Rb_SelectedFields.Checked = True Then
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
        Else
            Grp_SelectFlds.Visible = False
            Grp_SelectedRange.Visible = True
        End If
    End Sub

    Private Sub Rb_SelectedRange_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
        If Rb_SelectedRange.Checked = True Then
            Grp_SelectedRange.Visible = True
            Grp_SelectFlds.Visible = False
        Else
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Checking or unchecking the box ticks or clears every entry of the field list through the
    ''' shared helpers.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
         Try
            ' Each failed check exits before alerts or screen updating are switched off, so
            ' nothing needs restoring on those paths.
            If Rb_SelectedFields.Checked Then
                If Chk_SelectFlds.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Else
                If Trim(Txt_StartingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Trim(Txt_EndingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If

            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.ScreenUpdating = False

            UndoFileLocation = Nothing
            UndoFileName = Nothing

            Try
                Dim Fpth As String = Nothing
                Fpth = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"
                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' The pattern splits only at the last dot, so "Book1.v2.xlsx" becomes
                ' "Book1.v2_undo.xlsx" in the per-user UndoFiles folder. A name with no dot yields
                ' one element, so FILNM(1) throws. The Catch then leaves UndoFileLocation as
                ' Nothing and no copy is saved.
                Dim FILNM() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                FILNM(0) = FILNM(0) & "_undo"
                ' Any earlier undo copy is deleted first, so SaveCopyAs writes a fresh file for
                ' this run.
                File.Delete(Fpth & "\" & FILNM(0) & "." & FILNM(1))
                UndoFileLocation = Fpth & "\" & FILNM(0) & "." & FILNM(1) & ""
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
            Catch ex As Exception
            End Try

            STartProgressBar()
            If Rb_SelectedFields.Checked = True Then
                ' This is the used range's row count, used as the last row number for every
                ' field's column.
                Dim lastrow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                For i As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    Dim strfld As String = Nothing
                    strfld = Chk_SelectFlds.CheckedItems(i).ToString()
                    Dim cellref As String = Nothing
                    ' Find runs within row 1 with a whole, case-insensitive match on the header
                    ' text. If no header matches, Find returns Nothing and .Select throws. The
                    ' outer Catch then ends the loop, so the remaining checked fields are skipped.
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:=strfld & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn:= _
                        Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:= _
                        Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    cellref = Globals.ThisAddIn.Application.Selection.Address

                    cellref = REMOVEALPHA(cellref)
                    ' Starting the range at row 2 keeps the header cell out of the selection that
                    ' MoveNegativeSign works on.
                    Globals.ThisAddIn.Application.Range(cellref & "2:" & cellref & lastrow & "").Select()
                    MoveNegativeSign()
                Next
                Globals.ThisAddIn.Application.Range("A1").Select()
            Else
                ' Works on the range in the boxes, which start out as the current selection.
                Globals.ThisAddIn.Application.Range(Trim(Txt_StartingRange.Text) & ":" & Trim(Txt_EndingRange.Text)).Select()
                MoveNegativeSign()
            End If
        Catch ex As Exception
        End Try
        ' These lines run after the outer Catch too, so alerts and screen updating are restored
        ' even when a step fails.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub
    ''' <summary>
    ''' Walks the current selection cell by cell. Per-cell conversion errors are swallowed inside
    ''' the loop, so the message at the end appears only for errors raised outside the per-cell Try
    ''' blocks.
    ''' </summary>
    Private Sub MoveNegativeSign()
        Try
            Dim activerow As Integer
            ' k and j are the selection's row and column counts. Cells(r, c) below indexes within
            ' the selection, not the sheet.
            Dim k As Integer = Globals.ThisAddIn.Application.Selection.Rows.Count
            Dim j As Integer = Globals.ThisAddIn.Application.Selection.Columns.Count
            Dim r, c As Integer
            Dim thiscell As Long = Globals.ThisAddIn.Application.ActiveCell.Column

            ' 1048576 is the row count of a worksheet, meaning whole columns were selected. The
            ' loop is capped at the used range's last row instead.
            If k = 1048576 Then
                k = Globals.ThisAddIn.Application.ActiveSheet.usedrange.row + Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count - 1
            End If

            activerow = Globals.ThisAddIn.Application.ActiveCell.Row
            For r = 1 To k
                For c = 1 To j
                    ' Cells(r, c) is relative to the selection. When a selection of more than one
                    ' row starts on row 1, the first row is the header, so r moves to 2 to skip it.
                    ' A selection of row 1 alone is changed as it is.
                    If r = 1 And activerow = 1 And k > 1 Then
                        ' Raising r inside the inner loop carries over to the remaining columns.
                        ' For c = 2 onward, r is already 2, so the Else branch handles row 2 of
                        ' those columns. The outer Next then moves on to row 3, and row 2 is not
                        ' visited twice.
                        r = r + 1
                        Dim n = Globals.ThisAddIn.Application.Selection.Cells(r, c)
                        Try
                            ' With Option Compare Text, this and the test below compare
                            ' case-insensitively, which does not affect "-". Only a trailing sign
                            ' leads to a change.
                            If Strings.Left(Globals.ThisAddIn.Application.Selection.Cells(r, c).Value, 1) = "-" Then

                            End If
                            If Strings.Right(Globals.ThisAddIn.Application.Selection.Cells(r, c).Value, 1) = "-" Then
                                ' Worked example: "150-" loses its last character to become "150",
                                ' and multiplying by -1 turns it into -150 through implicit
                                ' conversion. If the rest is not numeric, this throws and the
                                ' cell is left as it is.
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).Value = (-1) * Strings.Left(Globals.ThisAddIn.Application.Selection.Cells(r, c).Value, Len(Globals.ThisAddIn.Application.Selection.Cells(r, c).Value) - 1)
                            End If
                        Catch ex As Exception
                        End Try
                    Else
                        Dim n = Globals.ThisAddIn.Application.Selection.Cells(r, c)
                        Try
                            If Strings.Left(Globals.ThisAddIn.Application.Selection.Cells(r, c).Value, 1) = "-" Then

                            End If
                            If Strings.Right(Globals.ThisAddIn.Application.Selection.Cells(r, c).Value, 1) = "-" Then
                                ' This is the same conversion as the header-skip branch: the value
                                ' without its last character is multiplied by -1.
                                Globals.ThisAddIn.Application.Selection.Cells(r, c).Value = (-1) * Strings.Left(Globals.ThisAddIn.Application.Selection.Cells(r, c).Value, Len(Globals.ThisAddIn.Application.Selection.Cells(r, c).Value) - 1)
                            End If
                        Catch ex As Exception
                        End Try
                    End If
                Next
            Next
        Catch ex As Exception
            ' The cells changed before the error keep their new values.
            MessageBox.Show("Selected Cells/Column are not in number format.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        ' Restoring these flags repeats what the OK handler does, so they end up on whichever
        ' button closes the form.
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        ' The help file is chosen by the same two state flags the load handler tests, falling back
        ' to gReHelpFile. The same topic page is opened in each case.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "MoveMinusSignToFront.html")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "MoveMinusSignToFront.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "MoveMinusSignToFront.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub

End Class

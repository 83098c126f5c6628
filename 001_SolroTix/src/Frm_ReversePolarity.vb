' Negates numeric cell values in Excel, either under chosen header fields or across the current
' selection. Load fills a field checklist from global field lists and copies the selection's
' address into two range boxes; the radio buttons decide which of the two input groups is shown.
' OK checks the input, saves an undo copy of the active workbook, and then calls ReversePolarity.
' That method multiplies each non-blank numeric cell of Excel's current Selection by -1. The
' Selection is the only state the two share, so OK must select the target cells before each call.
Option Compare Text

Imports Microsoft.Office.Tools
Imports Microsoft.Office.Interop

Public Class Frm_ReversePolarity

    Private Sub Frm_ReversePolarity_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' All three branches set the same QuickTip text, and the BI flag is tested before the TS
        ' flag.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Reverse Polarity"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Reverse Polarity"
        Else
            QuickTip = "Reverse Polarity"
        End If

        Try
            Stylize(Me)

            With Me.Chk_SelectFlds
                ' Emptiness is tested on gCFAllFields, while the list below is filled from
                ' gCFOrderFields; when it is empty the form is disposed and Load returns.
                If gCFAllFields.Count = 0 Then
                    MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Dispose()
                    System.Windows.Forms.Application.DoEvents()
                    Exit Sub
                End If

                Me.Chk_SelectFlds.Items.Clear()
                For fldCount As Integer = 0 To gCFOrderFields.Count - 1
                    Me.Chk_SelectFlds.Items.Add(gCFOrderFields(fldCount))
                Next
            End With
        Catch Exp As Exception

        End Try


        Try
            ' Selection.Address gives text such as "$B$2:$D$9", and stripping "$" and splitting on
            ' ":" yields "B2" and "D9". A single cell such as "$B$2" has no colon, so index 1
            ' throws after the start box is filled and the end box keeps its old text.
            Dim cellRange As String = Globals.ThisAddIn.Application.Selection.Address
            cellRange = cellRange.Replace("$", "")

            Dim stcellRange As String() = cellRange.Split(":"c)
            Txt_StartingRange.Text = stcellRange(0)
            Txt_EndingRange.Text = stcellRange(1)
        Catch Exp As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Each radio handler sets both groups, so exactly one of Grp_SelectFlds and Grp_SelectedRange
    ''' is visible whichever button fires.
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

    Private Sub Chk_SelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts and screen redraw stay off during the work; they are set back to True at the end
        ' of this handler or in Btn_Cancel_Click.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try

            If Rb_SelectedFields.Checked = True Then

                If Chk_SelectFlds.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            ElseIf Rb_SelectedRange.Checked = True Then
                If Trim(Txt_StartingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                If Trim(Txt_EndingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If


            ' Both undo globals are cleared first, so a failure before UndoFileLocation is
            ' assigned leaves it Nothing rather than a path from an earlier run.
            UndoFileLocation = Nothing
            UndoFileName = Nothing


            Try
                Dim tmpUndoFileLocation As String = Nothing
                tmpUndoFileLocation = "C:\ProgramData\PRISAREX\eCAAT\" & System.Environment.UserName & "\UndoFiles"

                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name

                ' The name is split at its last dot. A name without a dot throws at
                ' index 1, and no undo copy is made.
                Dim stUndoFileName() = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                ' Example: "Book.v2.xlsx" splits into "Book.v2" and "xlsx", which gives
                ' "Book.v2_undo.xlsx" in the per-user UndoFiles folder.
                stUndoFileName(0) = stUndoFileName(0) & "_undo"

                ' Any earlier undo copy with the same name is removed so SaveCopyAs writes a fresh
                ' one. File.Delete does not throw for an absent file, but a missing folder throws
                ' and skips the copy.
                System.IO.File.Delete(tmpUndoFileLocation & "\" & stUndoFileName(0) & "." & stUndoFileName(1))
                UndoFileLocation = tmpUndoFileLocation & "\" & stUndoFileName(0) & "." & stUndoFileName(1) & ""

                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
            Catch Exp As Exception

            End Try


            STartProgressBar()


            If Rb_SelectedFields.Checked Then

                ' lrow is the used range's row count, and it serves as the last data row for every
                ' chosen column.
                Dim lrow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

                For fldCnt As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1

                    Dim SelectedField As String = Nothing
                    Dim FieldAddr As String = Nothing


                    SelectedField = Chk_SelectFlds.CheckedItems(fldCnt).ToString()



                    ' Selecting row 1 confines the Find below to the header row.
                    Globals.ThisAddIn.Application.Rows("1:1").Select()

                    ' Find searches only the selected header row, matching the whole cell text
                    ' without case. If the header is missing, the field is reported and skipped.
                    Dim FoundCell As Object = Globals.ThisAddIn.Application.Selection.Find(What:=SelectedField & "", After:=Globals.ThisAddIn.Application.ActiveCell, LookIn _
                     :=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Microsoft.Office.Interop.Excel.XlSearchOrder.xlByRows, SearchDirection:= _
                         Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False)
                    If FoundCell Is Nothing Then
                        MessageBox.Show("Field " & SelectedField & " was not found in the header row", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Continue For
                    End If
                    FoundCell.Select()

                    FieldAddr = Globals.ThisAddIn.Application.Selection.Address


                    ' The header cell's address looks like "$C$1". The result of REMOVEALPHA is
                    ' joined with "2:" and lrow, so if it returns "C" and lrow is 100 the range is
                    ' "C2:C100", which leaves the header out.
                    FieldAddr = REMOVEALPHA(FieldAddr)


                    Globals.ThisAddIn.Application.Range(FieldAddr & "2:" & FieldAddr & "" & lrow & "").Select()

                    ' Example: C2:C100 has 99 rows, fewer than the used row count of 100.
                    ' ReversePolarity therefore takes its second branch and negates all 99 cells.
                    ReversePolarity()


                Next

                Globals.ThisAddIn.Application.Range("A1").Select()


            ElseIf Rb_SelectedRange.Checked Then
                ' Range mode acts on whatever is selected in Excel at this moment; the typed start
                ' and end addresses are only checked for being non-empty.
                ReversePolarity()

            End If

        Catch
        End Try

        ' Exceptions from the work are swallowed, so the form still closes, the progress bar ends
        ' and both application flags are restored.
        Me.Close()

        EndProgressBar()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True


    End Sub

    ''' <summary>
    ''' Cells are read and written one at a time, and Cells(i, j) counts from the selection's
    ''' top-left cell, not from A1.
    ''' </summary>
    Private Sub ReversePolarity()
        Try
            Dim RowNUM, ColNUM As Integer
            Dim ValObj
            RowNUM = Globals.ThisAddIn.Application.Selection.Rows.Count
            ColNUM = Globals.ThisAddIn.Application.Selection.Columns.Count

            Dim i, j, varEndRowNum As Integer
            ' A selection at least as tall as the used range, such as a whole column, is treated
            ' as having a header. Row 1 of the selection is skipped and the loop stops at the used
            ' row count. For example, selecting A:A with 50 used rows negates A2:A50.
            If RowNUM >= Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count Then
                varEndRowNum = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                For i = 2 To varEndRowNum
                    For j = 1 To ColNUM
                        ValObj = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                        Try
                            ' Text cells throw here and are skipped, so the loop goes on. Blank
                            ' cells come back as Nothing and are left as they are.
                            If ValObj.Value IsNot Nothing Then
                                Globals.ThisAddIn.Application.Selection.Cells(i, j).Value = -1 * Globals.ThisAddIn.Application.Selection.Cells(i, j).value
                            End If
                        Catch Exp As Exception

                        End Try

                        ValObj = Nothing
                    Next
                Next
            Else
                ' Shorter selections are negated in full, including their first row.
                For i = 1 To RowNUM
                    For j = 1 To ColNUM
                        Dim m As Object
                        m = Globals.ThisAddIn.Application.Selection.Cells(i, j)
                        Try
                            If m.Value IsNot Nothing Then
                                Globals.ThisAddIn.Application.Selection.Cells(i, j).Value = -1 * Globals.ThisAddIn.Application.Selection.Cells(i, j).value
                            End If
                        Catch Exp As Exception

                        End Try

                        m = Nothing
                    Next
                Next
            End If

        Catch
            ' Per-cell errors are caught inside the loops, so this message appears only when
            ' reading the selection itself fails.
            MessageBox.Show("Selected Cells/Column are not in number format.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Cancel sets both flags to True without checking their earlier state.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        ' The help file is chosen with the same flag order as in Load, and all three branches open
        ' the same topic page.
        If eCAAT_BI_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ReversePolarity.html")
        ElseIf eCAAT_TS_SelectState = True Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ReversePolarity.html")
        Else
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ReversePolarity.html")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip dialog once ShowDialog returns.
        Using TOTD As New Frm_TipOftheDay
            TOTD.ShowDialog()
        End Using
    End Sub

End Class

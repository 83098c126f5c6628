' Provides an Excel add-in dialog that cuts a fixed number of leading characters from cell text.
' It works either on whole columns picked by header name or on a row span of the active column.
' Load fills the field list from the shared field collections and prefills the range boxes from
' the current Excel selection. OK checks the inputs and saves an undo copy of the workbook. For
' each picked field it then selects the target cells and calls Remove_LeadingXCharacters, which
' reads the active cell's column and the selection's row count, so each call depends on the
' selection made just before it.
Option Compare Text
Imports Microsoft.Office.Interop
Public Class Frm_Remove_LeadingXCharacters
    ''' <summary>
    ''' QuickTip gets the same text in all three mode branches, so the mode flags do not change it
    ''' here.
    ''' </summary>
    Private Sub Frm_Remove_LeadingXCharacters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Remove Leading 'X' Characters"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Remove Leading 'X' Characters"
        Else
            QuickTip = "Remove Leading 'X' Characters"
        End If
        Try
            Stylize(Me)
            Dim P As Integer
            ' With no fields the form is disposed and Load exits before the list is built.
            ' Application.DoEvents lets pending window messages run after the disposal.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If

            Me.Chk_SelectFlds.Items.Clear()
            ' The emptiness test uses gCFAllFields but the list is filled from gCFOrderFields. Any
            ' exception in this block is swallowed, leaving the list as far as it got.
            For P = 0 To gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(gCFOrderFields.Item(P))
            Next

        Catch ex As Exception
        End Try
        Try
            ' A selection address such as "$B$2:$B$10" becomes "B2:B10", giving start "B2" and end
            ' "B10". A single-cell address has no second part, so index 1 throws and the catch
            ' leaves the ending box unchanged.
            Dim strStartEndRange As String = CStr(Globals.ThisAddIn.Application.Selection.Address)
            strStartEndRange = strStartEndRange.Replace("$", "")

            Txt_StartingRange.Text = strStartEndRange.Split(":")(0)
            Txt_EndingRange.Text = strStartEndRange.Split(":")(1)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' This handler and the next one mirror each other. Grp_DisplaysIn, the output choices, is
    ''' enabled only in field mode, because the range path always edits cells in place.
    ''' </summary>
    Private Sub Rb_SelectedFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectedFields.CheckedChanged
        If Rb_SelectedFields.Checked = True Then
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_DisplaysIn.Enabled = True
        Else
            Grp_SelectFlds.Visible = False
            Grp_SelectedRange.Visible = True
            Grp_DisplaysIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_SelectedRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
        If Rb_SelectedRange.Checked = True Then
            Grp_SelectedRange.Visible = True
            Grp_SelectFlds.Visible = False
            Grp_DisplaysIn.Enabled = False
        Else
            Grp_SelectFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_DisplaysIn.Enabled = True
        End If
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts and screen updating stay off while the sheet is edited and are switched back on
        ' at the end of this handler.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            ' In VB, a trimmed empty string compares equal to Nothing, so blank or whitespace-only
            ' input stops here.
            If Trim(Txt_CharToDelete.Text) = Nothing Then
                MessageBox.Show("Please enter value to delete 'X' characters", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Rb_SelectedFields.Checked = True Then
                If Chk_SelectFlds.CheckedItems.Count = 0 Then
                    MessageBox.Show("Please select atleast one field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            If Rb_SelectedRange.Checked = True Then
                If Trim(Txt_StartingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter starting range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                If Trim(Txt_EndingRange.Text) = "" Then
                    MessageBox.Show("Please select/enter ending range", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            'UNDO FUNCTIONALITY-----------START
            UndoFileLocation = Nothing
            UndoFileName = Nothing
            Try
                Dim UndoFileLocation_Folder As String = Nothing
                UndoFileLocation_Folder = "C:\ProgramData\PRISAREX\eCAAT" & "\" & Environment.UserName & "\UndoFiles"

                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                ' The regex splits only at the last dot, so "Report.v2.xlsx" gives "Report.v2" and
                ' "xlsx", and the copy becomes "Report.v2_undo.xlsx". A name without a dot yields
                ' one element, so arrUndo(1) throws and the catch skips the undo copy.
                Dim arrUndo() As String = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                arrUndo(0) = arrUndo(0) & "_undo"
                ' Deleting first clears an older undo copy with the same name before the new one
                ' is written.
                System.IO.File.Delete(UndoFileLocation_Folder & "\" & arrUndo(0) & "." & arrUndo(1))

                UndoFileLocation = UndoFileLocation_Folder & "\" & arrUndo(0) & "." & arrUndo(1) & "" ' appending undo string into file name

                ' SaveCopyAs writes the copy to disk while the active workbook stays open under
                ' its own name.
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
            Catch ex As Exception
            End Try
            'UNDO FUNCTIONALITY-----------END

            Call GlobalVariable1.STartProgressBar()
            Dim treelevel_Right_1 As Integer
            Dim treelevel_Right_2 As Integer
            If Rb_SelectedFields.Checked = True Then
                ' The used-range row count serves as the last row number in the addresses built
                ' below. That equals the sheet row only when the used range begins at row 1.
                treelevel_Right_1 = CInt(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count)
                treelevel_Right_2 = CInt(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count)

                Dim I As Integer
                For I = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    ' WhichCol is re-read on each pass. With the last-column option, every new
                    ' copy therefore lands after the one appended on the previous pass.
                    Dim WhichCol As Integer = CInt(Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count)
                    Dim FoundStr, Str5 As String
                    FoundStr = Nothing
                    Str5 = Nothing
                    FoundStr = Chk_SelectFlds.CheckedItems.Item(I).ToString
                    ' Find searches row 1 for a whole-cell, case-insensitive match, and selecting
                    ' the hit makes it the ActiveCell. If the header is missing, Find returns
                    ' Nothing and .Select throws, so the outer catch reports the error and ends
                    ' the run.
                    Globals.ThisAddIn.Application.Rows("1:1").Select()
                    Globals.ThisAddIn.Application.Selection.Find(What:="" & FoundStr & "", After:=Globals.ThisAddIn.Application.ActiveCell, _
                                         LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, _
                                         SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                    Str5 = CStr(Globals.ThisAddIn.Application.Selection.Address)
                    ' The REMOVEALPHA result is used as the column part of an address. For
                    ' example, a header in column C with 50 used rows yields the range C2:C50.
                    Str5 = REMOVEALPHA(Str5)

                    If Rb_ExistingColumn.Checked = True Then
                        ' In this mode the data rows are selected in place, so the original values
                        ' are overwritten.
                        Globals.ThisAddIn.Application.Range((Str5 & "2" & ":" & Str5 & treelevel_Right_1) & "").Select()
                        '----------------------ORIGINAL DATA IS REPLACED----------

                    ElseIf Rb_NewColumn.Checked = True Then
                        If Rb_NextToSelectedColumn.Checked = True Then

                            Dim C As Integer
                            Dim InsertColIn As Integer


                            '------inssert new column next to selected column ----------


                            For C = 1 To WhichCol
                                If C = Globals.ThisAddIn.Application.Selection.Column Then
                                    InsertColIn = C + 1
                                End If
                            Next

                            Globals.ThisAddIn.Application.ActiveSheet.Columns(Str5 & ":" & Str5 & "").Select
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' Inserting the copied column before the selection shifts the original
                            ' right. Two identical columns then sit at C and C+1, and the one at
                            ' InsertColIn gets the "_Dup" suffix and is edited.
                            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight)
                            '----------------CUT COPY
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim Str4 As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, InsertColIn).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, InsertColIn).Value = Str4 & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            ' The whole-cell match on the suffixed name separates the copy from
                            ' its original header.
                            Globals.ThisAddIn.Application.Selection.Find(What:=Str4 & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, _
                                                LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, _
                                                SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            Dim SelStr As Object = Globals.ThisAddIn.Application.Selection.Address
                            SelStr = REMOVEALPHA(SelStr)
                            ' Selecting the copy's data rows makes its first cell the ActiveCell
                            ' and sets the row count that Remove_LeadingXCharacters reads.
                            Globals.ThisAddIn.Application.Range(("" & SelStr & "2:" & SelStr & "" & treelevel_Right_1 & "")).Select()
                        ElseIf Rb_LastAsColumn.Checked = True Then
                            '-----------------PASTING AT END
                            Globals.ThisAddIn.Application.ActiveSheet.Columns(Str5 & ":" & Str5 & "").Select
                            Globals.ThisAddIn.Application.Selection.Copy()
                            ' The paste target is the first column after the used range, e.g. 6
                            ' used columns put the copy in column 7.
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CInt(WhichCol + 1)).Select()
                            Globals.ThisAddIn.Application.ActiveSheet.Paste()
                            'CUTCOPY
                            Globals.ThisAddIn.Application.CutCopyMode = False
                            Dim Str4 As String = Globals.ThisAddIn.Application.ActiveSheet.Cells(1, CInt(WhichCol + 1)).Value
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, WhichCol + 1).Value = Str4 & "_Dup"
                            Globals.ThisAddIn.Application.Rows("1:1").Select()
                            Globals.ThisAddIn.Application.Selection.Find(What:=Str4 & "_Dup", After:=Globals.ThisAddIn.Application.ActiveCell, _
                                                LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, SearchOrder:=Excel.XlSearchOrder.xlByRows, _
                                                SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                            Dim SelStr As Object = Globals.ThisAddIn.Application.Selection.Address
                            SelStr = REMOVEALPHA(SelStr)
                            Globals.ThisAddIn.Application.Range(("" & SelStr & "2:" & SelStr & "" & treelevel_Right_1 & "")).Select()
                        End If

                    End If
                    ' This call relies entirely on the selection made in the branch above.
                    Remove_LeadingXCharacters()
                Next I

                Globals.ThisAddIn.Application.ActiveSheet.Columns().AutoFit()
                Globals.ThisAddIn.Application.Range("A1").Select()
            ElseIf Rb_SelectedRange.Checked = True Then
                ' In range mode the column comes from the active cell, not from the letters typed
                ' in the boxes.
                Dim RangeSelectedCNT As Long = Globals.ThisAddIn.Application.ActiveCell.Column

                Dim lngrows As Long = CLng(Globals.ThisAddIn.Application.Selection.Rows.Count)

                Dim Ct1 As Long
                Dim AllStartAmmt, AllEndAmmt As Long

                Dim TempAM1, TempAM2 As String

                'Searching data in Amt starting range
                Dim Howmuch As Integer = 0
                ' The box holds digits only, but a long enough number overflows CInt and reaches
                ' the outer catch's message.
                Howmuch = CInt(Txt_CharToDelete.Text)
                TempAM1 = Trim(Txt_StartingRange.Text)
                TempAM2 = Trim(Txt_EndingRange.Text)
                ' REMOVENUMERIC results are parsed as row numbers: "B2" and "B10" give rows 2
                ' through 10. If the start is after the end, the loop runs zero times.
                TempAM1 = REMOVENUMERIC(TempAM1)
                TempAM2 = REMOVENUMERIC(TempAM2)
                AllStartAmmt = CLng(TempAM1)
                AllEndAmmt = CLng(TempAM2)

                For Ct1 = AllStartAmmt To AllEndAmmt
                    Try
                        Dim CNIndx As String
                        Dim StrAmmtLen As Integer
                        Dim NewStr As String
                        ' An empty cell's Value is Nothing, so ToString throws and the inner catch
                        ' skips the cell, leaving blank cells untouched.
                        CNIndx = Globals.ThisAddIn.Application.ActiveSheet.Cells(Ct1, RangeSelectedCNT).Value.ToString
                        If Not CNIndx Is Nothing Then
                            ' For example, "AB1234" with 2 leaves 4, so the cell becomes "1234".
                            ' "AB" with 2 leaves 0, so the cell is cleared.
                            StrAmmtLen = CNIndx.Length - Howmuch
                            If (StrAmmtLen >= 1) Then
                                NewStr = Microsoft.VisualBasic.Right(CNIndx, CNIndx.Length - Howmuch)
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(Ct1, RangeSelectedCNT).value = NewStr
                            Else
                                Globals.ThisAddIn.Application.ActiveSheet.Cells(Ct1, RangeSelectedCNT).value = Nothing
                            End If
                        End If
                    Catch ex As Exception
                    End Try
                Next Ct1
            End If
        Catch ex As Exception
            ' Any error not caught deeper is shown to the user, and the cleanup lines below still
            ' run.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Globals.ThisAddIn.Application.ActiveSheet.Columns().AutoFit()
        Globals.ThisAddIn.Application.Range("A1").Select()

        Me.Close()
        ' The form closes before the progress bar is ended and the Excel flags are restored.
        GlobalVariable1.EndProgressBar()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Edits the ActiveCell's column from row 2 through the selection's row count plus one. The
    ''' caller must therefore first select the data cells starting at row 2. Errors for the whole
    ''' call are swallowed.
    ''' </summary>
    Private Sub Remove_LeadingXCharacters()
        Try

            Dim Ct1 As Long
            Dim RangeSelectedCNT As Long = Globals.ThisAddIn.Application.ActiveCell.Column
            Dim lngrows As Long = CLng(Globals.ThisAddIn.Application.Selection.Rows.Count)
            Dim Howmuch As Integer = 0
            Howmuch = CInt(Txt_CharToDelete.Text)

            ' For example, a selection of C2:C50 has 49 rows, so rows 2 through 50 are processed.
            For Ct1 = 2 To (lngrows + 1) ' Since first row is header field, data will start from 2nd row. 
                Try
                    Dim CNIndx As String
                    Dim StrAmmtLen As Integer
                    Dim NewStr As String
                    CNIndx = Globals.ThisAddIn.Application.ActiveSheet.Cells(Ct1, RangeSelectedCNT).Value.ToString
                    If Not CNIndx Is Nothing Then
                        StrAmmtLen = CNIndx.Length - Howmuch
                        If (StrAmmtLen >= 1) Then
                            NewStr = Microsoft.VisualBasic.Right(CNIndx, CNIndx.Length - Howmuch)
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(Ct1, RangeSelectedCNT).value = NewStr
                        Else
                            Globals.ThisAddIn.Application.ActiveSheet.Cells(Ct1, RangeSelectedCNT).value = Nothing
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next Ct1

        Catch ex As Exception
        End Try
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' The Excel flags are restored here too, since the dialog may have turned them off.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        ' The help file is chosen by the same mode flags as Load, and the topic anchor is the same
        ' in all three.
        If eCAAT_BI_SelectState = True Then
            Windows.Forms.Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Remove.html#IDH_RemoveLeadingX")
        ElseIf eCAAT_TS_SelectState = True Then
            Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Remove.html#IDH_RemoveLeadingX")
        Else
            Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remove.html#IDH_RemoveLeadingX")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' The Using block disposes the tip form once its modal display closes.
        Using obj As New Frm_TipOftheDay
            obj.ShowDialog()
        End Using
    End Sub

    Private Sub Txt_CharToDelete_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Txt_CharToDelete.KeyPress
        ' Only backspace (8) and the digits '0' through '9' (48 to 57) are let through. Every
        ' other typed key is marked handled and dropped.
        If Asc(e.KeyChar) <> 8 Then
            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub Rb_ExistingColumn_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExistingColumn.CheckedChanged
        ' Grp_AddIn holds the position choices and is enabled only for a new column. Each handler
        ' acts only when its own button becomes checked; unchecking the other button raises that
        ' button's event instead.
        If Rb_ExistingColumn.Checked = True Then
            Grp_AddIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_NewColumn_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_NewColumn.CheckedChanged
        If Rb_NewColumn.Checked = True Then
            Grp_AddIn.Enabled = True
        End If
    End Sub
End Class

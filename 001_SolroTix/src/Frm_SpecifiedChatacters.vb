' Collects the options for removing specified characters from the active Excel sheet, working
' either on fields checked from the shared ordered field list or on a start/end cell range
' prefilled from the current selection. On OK it checks the input, saves an undo copy of the
' active workbook, and writes the choices into shared globals: the mode, the chosen field names,
' the sheet row count and the existing/new column placement. All of those are assigned before
' frm_RemoveSpecifiedCharacters is shown modally. After that dialog closes, this form closes and
' Excel alerts and screen updating are turned back on.
Option Compare Text
Option Explicit On
Imports Microsoft.Office.Tools.Excel
Public Class Frm_SpecifiedChatacters
    Private Sub Frm_SpecifiedChatacters_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' All four branches set the same QuickTip text; the product flags only change which help
        ' file Btn_Help_Click opens.
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Remove Specific/Special Character(s)"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Remove Specific/Special Character(s)"
        ElseIf eCAAT_Pro_SelectState = True Then
            QuickTip = "Remove Specific/Special Character(s)"
        Else
            QuickTip = "Remove Specific/Special Character(s)"
        End If

        Try
            Stylize(Me)
            ' The emptiness check uses gCFAllFields, but the list below is filled from
            ' gCFOrderFields, so the two collections must agree for the list to be meaningful.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                System.Windows.Forms.Application.DoEvents()
                Exit Sub
            End If

            Chk_SelectFlds.Items.Clear()
            For i As Integer = 0 To gCFOrderFields.Count - 1
                Chk_SelectFlds.Items.Add(gCFOrderFields(i))
            Next
        Catch ex As Exception
        End Try

        Try
            Dim rangeAdd As String
            ' Example: a selection of $B$2:$D$10 becomes "B2:D10", giving B2 as the start and D10
            ' as the end. A single-cell selection such as $A$1 has no colon, so index 1 throws and
            ' the empty Catch leaves the ending box blank.
            rangeAdd = CStr(Globals.ThisAddIn.Application.Selection.Address)
            rangeAdd = rangeAdd.Replace("$", "")
            Txt_StartingRange.Text = rangeAdd.Split(":")(0)
            Txt_EndingRange.Text = rangeAdd.Split(":")(1)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' This handler and Rb_SelectedRange_CheckedChanged set the same three properties in mirror
    ''' image, so the end state is the same whichever one fires last. The output-location group is
    ''' only enabled in fields mode.
    ''' </summary>
    Private Sub Rb_SelectedFields_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SelectedFields.CheckedChanged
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
    Private Sub Rb_SelectedRange_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_SelectedRange.CheckedChanged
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
    Private Sub Chk_SelectAll_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(sender As System.Object, e As System.EventArgs) Handles Btn_OK.Click
        ' Alerts and screen updating stay off for the whole operation, including the modal dialog
        ' below.
        With Globals.ThisAddIn.Application
            .DisplayAlerts = False
            .ScreenUpdating = False
        End With
        Try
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
            ' These are cleared before the attempt, so a failed undo save leaves UndoFileLocation
            ' as Nothing.
            UndoFileLocation = Nothing
            UndoFileName = Nothing
            Try
                Dim UndoFolderName As String = Nothing
                UndoFolderName = "C:\ProgramData\PRISAREX\eCAAT\" & Environment.UserName & "\UndoFiles"
                UndoFileName = Globals.ThisAddIn.Application.ActiveWorkbook.Name
                Dim UndoFileNameArr As Array
                ' The pattern splits only at the last dot, so "Sales.Q1.xlsx" gives "Sales.Q1" and
                ' "xlsx", and the copy becomes "Sales.Q1_undo.xlsx". A name with no dot yields one
                ' element, and index 1 throws before UndoFileLocation is set.
                UndoFileNameArr = System.Text.RegularExpressions.Regex.Split(Globals.ThisAddIn.Application.ActiveWorkbook.Name, "\.(?=[^.]*$)")
                UndoFileNameArr(0) = UndoFileNameArr(0) & "_undo"
                ' Any previous undo copy for this workbook is removed first. File.Delete ignores a
                ' missing file but throws if the folder does not exist, which skips the save.
                System.IO.File.Delete(UndoFolderName & "\" & UndoFileNameArr(0) & "." & UndoFileNameArr(1))
                UndoFileLocation = UndoFolderName & "\" & UndoFileNameArr(0) & "." & UndoFileNameArr(1) & ""
                ' SaveCopyAs writes the copy without changing the active workbook's own name or
                ' location.
                Globals.ThisAddIn.Application.ActiveWorkbook.SaveCopyAs(UndoFileLocation)
            Catch ex As Exception
            End Try

            STartProgressBar()
            If Rb_SelectedFields.Checked = True Then
                SelectedCol_Rng = "SelectedFld"
                ' UsedRange.Rows.Count is the number of used rows, not the last row number. The
                ' two differ when the used range does not start at row 1.
                Dim tempintialEndRow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
                SelectedShtRowCount = tempintialEndRow
                Ary_SelectedFields.Clear()
                For i As Integer = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                    Dim RangeText As String = Nothing
                    Dim TempAlphabet As String = Nothing
                    ' The checked items' display text is stored as the field names for the later
                    ' removal step.
                    RangeText = Chk_SelectFlds.CheckedItems(i).ToString
                    Ary_SelectedFields.Add(CStr(RangeText))

                Next
            ElseIf Rb_SelectedRange.Checked = True Then
                SelectedCol_Rng = "SelectedRng"
            End If
            EndProgressBar()
            Try
                ' Both values are reset first, so NextLastCol stays empty for ExistingColumn, and
                ' both stay empty if neither placement radio is checked.
                RemoveSpecifiedChar_ExistingNewCol = ""
                RemoveSpecifiedChar_NextLastCol = ""
                If Rb_ExistingColumn.Checked = True Then
                    RemoveSpecifiedChar_ExistingNewCol = "ExistingColumn"
                ElseIf Rb_NewColumn.Checked = True Then
                    RemoveSpecifiedChar_ExistingNewCol = "NewColumn"
                    ' Last or next column is only read when a new column is chosen, matching
                    ' Grp_AddIn being enabled only in that case.
                    If Rb_LastAsColumn.Checked = True Then
                        RemoveSpecifiedChar_NextLastCol = "LastColumn"
                    ElseIf Rb_NextToSelectedColumn.Checked = True Then
                        RemoveSpecifiedChar_NextLastCol = "NextColumn"
                    End If
                End If
            Catch ex As Exception

            End Try

            ' ShowDialog blocks here until the removal dialog closes; only then does this form
            ' close and restore Excel.
            Dim obj As New frm_RemoveSpecifiedCharacters
            obj.ShowDialog()

        Catch ex As Exception
        End Try
        Me.Close()
        EndProgressBar()
        With Globals.ThisAddIn.Application
            .DisplayAlerts = True
            .ScreenUpdating = True
        End With

    End Sub

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        With Globals.ThisAddIn.Application
            .DisplayAlerts = True
            .ScreenUpdating = True
        End With
    End Sub

    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        ' Each product flag picks its own help file, but all of them open the same topic anchor.
        If eCAAT_BI_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Remove.html#IDH_RemoveSpecifiedCharacter")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "Remove.html#IDH_RemoveSpecifiedCharacter")
        ElseIf eCAAT_Pro_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "Remove.html#IDH_RemoveSpecifiedCharacter")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Remove.html#IDH_RemoveSpecifiedCharacter")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As System.Object, e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal display ends.
        Using obj As New Frm_TipOftheDay
            obj.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Writing into the existing column makes the last/next placement choice irrelevant, so its
    ''' group is disabled.
    ''' </summary>
    Private Sub Rb_ExistingColumn_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_ExistingColumn.CheckedChanged
        If Rb_ExistingColumn.Checked = True Then
            Grp_AddIn.Enabled = False
        End If
    End Sub

    Private Sub Rb_NewColumn_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_NewColumn.CheckedChanged
        If Rb_NewColumn.Checked = True Then
            Grp_AddIn.Enabled = True
        End If
    End Sub

End Class

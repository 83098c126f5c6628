' Lets the user freeze or unfreeze panes on one or more sheets of the active Excel workbook. On
' load, the form closes itself when gCFAllFields is empty; otherwise it pre-fills the cell box
' from the current selection. The radio handlers fill the sheet checklist with either the tabname
' sheet alone or every sheet in the workbook, and they show or hide the freeze options and the
' cell box. Btn_OK_Click selects each checked sheet in turn, maps its cleaned list name back to
' the real name through GetRealSheetName, applies the chosen layout and then returns to the
' tabname sheet. Option Compare Text makes the = string comparisons here case-insensitive,
' including the sheet-name matches.
Option Compare Text

Imports SolroTix.GlobalVariable1

Public Class Frm_FreezeAndUnFreeze

    Private Sub Frm_FreezeAndUnFreeze_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If eCAAT_TS_SelectState Then
            QuickTip = "Freeze/Unfreeze Panes"
        Else
            QuickTip = "Freeze/Unfreeze Panes"
        End If

        Try
            Call Stylize(Me)

            ' With no fields the form is disposed during Load and Exit Sub skips the cell prefill;
            ' the empty Catch also lets a failure in Stylize pass silently.
            If gCFAllFields.Count = 0 Then

                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            End If
        Catch ex As Exception
        End Try
        'Sets Selected Cell Details
        Try
            ' A multi-cell selection such as "$B$3:$D$7" becomes "B3:D7" and then "B3", so only
            ' its first cell is offered. If reading the address throws, the box keeps its designer
            ' value.
            Dim str_Address As String = CStr(Globals.ThisAddIn.Application.Selection.Address)
            str_Address = str_Address.Replace("$", "")
            Dim strArr() As String = str_Address.Split(":"c)
            Me.Txt_SelectedCell.Text = strArr(0)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Switching radios raises CheckedChanged on both buttons, so each handler also rebuilds the
    ''' list for the other button's state, and the list always matches whichever radio ends up
    ''' checked.
    ''' </summary>
    Private Sub Rb_ActiveWorkbook_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ActiveWorkbook.CheckedChanged
        If Me.Rb_ActiveWorkbook.Checked Then
            Me.Chk_SelectSheets.Items.Clear()
            ' Quotes and dollar signs are stripped for display, e.g. "'Q1 Data$'" shows as "Q1
            ' Data"; GetRealSheetName later reverses this when the sheet is selected.
            Dim SheetName As String = tabname
            SheetName = SheetName.Replace("$", "")
            SheetName = SheetName.Replace("'", "")
            Me.Chk_SelectSheets.Items.Add(SheetName)
            ' When the value changes, setting Chk_SelectAll.Checked raises its handler, which
            ' ticks the single listed sheet.
            Me.Chk_SelectAll.Checked = True
        ElseIf Me.Rb_MultipeSheet.Checked Then
            Me.Chk_SelectAll.Checked = False
            Try
                Me.Chk_SelectSheets.Items.Clear()
                Dim counts As Integer
                counts = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                ' Workbook.Sheets is 1-based, hence the loop from 1 to Count; any failure leaves a
                ' partly filled list.
                For i As Integer = 1 To counts
                    Dim sheetsName As String = Nothing
                    sheetsName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name.ToString
                    sheetsName = sheetsName.Replace("$", "")
                    sheetsName = sheetsName.Replace("'", "")
                    Me.Chk_SelectSheets.Items.Add(sheetsName)
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub Rb_MultipeSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_MultipeSheet.CheckedChanged
        If Me.Rb_MultipeSheet.Checked Then
            ' Multi-sheet mode starts with nothing ticked, so the user must choose sheets before
            ' OK passes its empty-selection check.
            Me.Chk_SelectAll.Checked = False
            Try
                Me.Chk_SelectSheets.Items.Clear()
                Dim counts As Integer
                counts = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets.Count
                For i As Integer = 1 To counts
                    Dim sheetsName As String = Nothing
                    sheetsName = Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(i).Name.ToString
                    sheetsName = sheetsName.Replace("$", "")
                    sheetsName = sheetsName.Replace("'", "")
                    Me.Chk_SelectSheets.Items.Add(sheetsName)
                Next
            Catch ex As Exception
            End Try
        ElseIf Me.Rb_ActiveWorkbook.Checked Then
            Me.Chk_SelectSheets.Items.Clear()
            Dim SheetName As String = tabname
            SheetName = SheetName.Replace("$", "")
            SheetName = SheetName.Replace("'", "")
            Me.Chk_SelectSheets.Items.Add(SheetName)
            Me.Chk_SelectAll.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Runs both on user clicks and when the sheet-list handlers set Checked in code.
    ''' </summary>
    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Me.Chk_SelectAll.Checked Then
            SelectAll(Me.Chk_SelectSheets)
        Else
            UnSelectAll(Me.Chk_SelectSheets)
        End If
    End Sub

    ''' <summary>
    ''' The freeze options matter only for freezing, so this handler and the Rb_UnFreeze handler
    ''' each enable the group from the state of their own button.
    ''' </summary>
    Private Sub Rb_Freeze_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_Freeze.CheckedChanged
        If Me.Rb_Freeze.Checked Then
            Me.Grp_FreezeOptions.Enabled = True
        Else
            Me.Grp_FreezeOptions.Enabled = False
        End If
    End Sub

    Private Sub Rb_UnFreeze_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_UnFreeze.CheckedChanged
        If Me.Rb_UnFreeze.Checked Then
            Me.Grp_FreezeOptions.Enabled = False
        Else
            Me.Grp_FreezeOptions.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only the sheet-panes option uses the cell box. Each of the three option handlers therefore
    ''' sets its visibility from whichever option is now checked.
    ''' </summary>
    Private Sub Rb_SheetPanes_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SheetPanes.CheckedChanged
        If Me.Rb_SheetPanes.Checked Then
            Me.Lbl_SelectedCell.Visible = True
            Me.Txt_SelectedCell.Visible = True
        ElseIf Me.Rb_TopRow.Checked Then
            Me.Lbl_SelectedCell.Visible = False
            Me.Txt_SelectedCell.Visible = False
        ElseIf Me.Rb_FirstColumn.Checked Then
            Me.Lbl_SelectedCell.Visible = False
            Me.Txt_SelectedCell.Visible = False
        End If
    End Sub

    Private Sub Rb_TopRow_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_TopRow.CheckedChanged
        If Me.Rb_TopRow.Checked Then
            Me.Lbl_SelectedCell.Visible = False
            Me.Txt_SelectedCell.Visible = False
        ElseIf Me.Rb_SheetPanes.Checked Then
            Me.Lbl_SelectedCell.Visible = True
            Me.Txt_SelectedCell.Visible = True
        ElseIf Me.Rb_FirstColumn.Checked Then
            Me.Lbl_SelectedCell.Visible = False
            Me.Txt_SelectedCell.Visible = False
        End If
    End Sub

    Private Sub Rb_FirstColumn_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_FirstColumn.CheckedChanged
        If Me.Rb_FirstColumn.Checked Then
            Me.Lbl_SelectedCell.Visible = False
            Me.Txt_SelectedCell.Visible = False
        ElseIf Me.Rb_SheetPanes.Checked Then
            Me.Lbl_SelectedCell.Visible = True
            Me.Txt_SelectedCell.Visible = True
        ElseIf Me.Rb_FirstColumn.Checked Then
            Me.Lbl_SelectedCell.Visible = False
            Me.Txt_SelectedCell.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The first pass returns an exact match. The second compares stripped names, so the list entry
    ''' "Q1" resolves to a real sheet named "Q1$". When two real names strip to the same text, the
    ''' first sheet in workbook order wins. With no match the input comes back unchanged, and the
    ''' later Sheets lookup then throws inside OK's Try.
    ''' </summary>
    Private Function GetRealSheetName(listName As String) As String
        For Each sh As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Sheets
            If CStr(sh.Name) = listName Then Return listName
        Next
        For Each sh As Object In Globals.ThisAddIn.Application.ActiveWorkbook.Sheets
            Dim realName As String = CStr(sh.Name)
            If realName.Replace("$", "").Replace("'", "") = listName Then Return realName
        Next
        Return listName
    End Function

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click

        ' Alerts and screen updating are switched off first, so every path out of this handler
        ' must switch them back on.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False


        If Me.Chk_SelectSheets.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one sheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        Else
            If Me.Rb_SheetPanes.Checked Then
                ' Only emptiness is checked here; an invalid address fails at Range() and is
                ' reported by the Catch below.
                If Me.Txt_SelectedCell.Text = "" Then
                    MessageBox.Show("Please select/enter cell address", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Globals.ThisAddIn.Application.DisplayAlerts = True
                    Globals.ThisAddIn.Application.ScreenUpdating = True
                    Exit Sub
                End If
            End If
            Call STartProgressBar()
            Try
                For j As Integer = 0 To Me.Chk_SelectSheets.CheckedItems.Count() - 1
                    Dim ActiveSheetName As String = ""
                    ActiveSheetName = Me.Chk_SelectSheets.CheckedItems.Item(j).ToString()
                    ' The sheet must be selected because FreezePanes, Split and the split
                    ' positions act on ActiveWindow, not on a sheet object.
                    Globals.ThisAddIn.Application.Sheets(GetRealSheetName(ActiveSheetName)).Select()
                    If Me.Rb_Freeze.Checked Then
                        If Me.Rb_SheetPanes.Checked Then
                            ' Any existing freeze or split is cleared first. Freezing then fixes
                            ' the rows above and the columns left of the selected cell, so "C4"
                            ' freezes rows 1–3 and columns A–B.
                            Globals.ThisAddIn.Application.ActiveWindow.FreezePanes = False
                            Globals.ThisAddIn.Application.ActiveWindow.Split = False
                            Globals.ThisAddIn.Application.Range(Trim(Me.Txt_SelectedCell.Text)).Select()
                            Globals.ThisAddIn.Application.ActiveWindow.FreezePanes = True
                        ElseIf Me.Rb_TopRow.Checked Then
                            ' SplitRow 1 with SplitColumn 0 freezes one row; the cell box is
                            ' ignored in this mode.
                            Globals.ThisAddIn.Application.Range("A1").Select()
                            With Globals.ThisAddIn.Application.ActiveWindow
                                .SplitColumn = 0
                                .SplitRow = 1
                            End With
                            Globals.ThisAddIn.Application.ActiveWindow.FreezePanes = True
                        ElseIf Me.Rb_FirstColumn.Checked Then
                            Globals.ThisAddIn.Application.Range("A1").Select()
                            With Globals.ThisAddIn.Application.ActiveWindow
                                ' SplitColumn 1 with SplitRow 0 freezes only one column.
                                .SplitColumn = 1
                                .SplitRow = 0
                            End With
                            Globals.ThisAddIn.Application.ActiveWindow.FreezePanes = True
                        End If
                    ElseIf Me.Rb_UnFreeze.Checked Then
                        ' Unfreezing turns FreezePanes off, and zeroing both split positions
                        ' removes any remaining split.
                        Globals.ThisAddIn.Application.Range("A1").Select()
                        Globals.ThisAddIn.Application.ActiveWindow.FreezePanes = False
                        With Globals.ThisAddIn.Application.ActiveWindow
                            .SplitColumn = 0
                            .SplitRow = 0
                        End With
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    End If
                    ' Each processed sheet is left with A1 selected.
                    Globals.ThisAddIn.Application.Range("A1").Select()
                Next

                ' After the loop, the sheet named by tabname is reselected through the same
                ' stripping and lookup, so the user returns to where the form was opened.
                Dim Sheetname As String = tabname
                Sheetname = Sheetname.Replace("$", "")
                Sheetname = Sheetname.Replace("'", "")
                Globals.ThisAddIn.Application.Sheets(GetRealSheetName(Sheetname)).Select()
                Globals.ThisAddIn.Application.Range("A1").Select()

            Catch ex As Exception
                ' An error stops the loop, so checked sheets after the failing one keep their
                ' panes unchanged.
                Call EndProgressBar()
                MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
            ' The form closes and Excel's settings are restored on both success and failure.
            Me.Close()
            Call EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        ' Alerts and updating are set back on even though Cancel changes nothing, so Excel always
        ' ends in that state.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Dim objFrmCmd As New Frm_TipOftheDay
        ' Shown modally, so this form waits until the tip window closes.
        Call objFrmCmd.ShowDialog()
    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' eCAAT_TS_SelectState chooses which help file opens; the topic page is the same in both
        ' cases.
        If eCAAT_TS_SelectState Then
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "FreezeUnfreezePanes.html")
        Else
            System.Windows.Forms.Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "FreezeUnfreezePanes.html")
        End If
    End Sub
End Class

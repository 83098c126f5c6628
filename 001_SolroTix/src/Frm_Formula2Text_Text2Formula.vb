' Converts cells on the active Excel sheet between formulas and text by adding or removing a space
' before "=" with Excel's Replace. The scope is either the columns under chosen header names, a
' typed range, or the whole sheet. Load fills the field checklist from global field lists and
' fills the range boxes from the current selection. The three scope radio handlers keep exactly
' one options group visible, and Btn_OK validates the input, turns off Excel alerts and screen
' updating, runs the replace, closes the form and turns them back on.
Option Compare Text
Imports Microsoft.Office.Interop
Public Class Frm_Formula2Text_Text2Formula
    Private Sub Frm_Formula2Text_Text2Formula_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both branches assign the same QuickTip text, so the state flag makes no difference here.
        If eCAAT_TS_SelectState = True Then
            QuickTip = "Convert Formula"
        Else
            QuickTip = "Convert Formula"
        End If

        Try
            Call GlobalVariable1.Stylize(Me)
            ' The emptiness check uses gCFAllFields, but the checklist is filled from
            ' gCFOrderFields in that order. Any exception in this block is swallowed, which leaves
            ' the form open with whatever items were already added.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No fields are available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Dispose()
                Application.DoEvents()
                Exit Sub
            Else
                Chk_SelectFlds.Items.Clear()
                For cntr As Integer = 0 To gCFOrderFields.Count - 1
                    Chk_SelectFlds.Items.Add(gCFOrderFields(cntr))
                Next

            End If

        Catch ex As Exception

        End Try

        'SelectedRange
        Try
            ' For example, "$B$2:$D$10" becomes "B2:D10", so the boxes get "B2" and "D10". A
            ' single-cell selection such as "$C$5" has no ":", so index 1 throws after the
            ' starting box is set, and the ending box keeps its previous text.
            Dim RangeString As String = Globals.ThisAddIn.Application.Selection.Address
            RangeString = RangeString.Replace("$", "")
            Txt_StartingRange.Text = RangeString.Split(":")(0)
            Txt_EndingRange.Text = RangeString.Split(":")(1)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the radio being unchecked and the one being checked. All three
    ''' handlers map the checked radio to the same visible group, so the order in which they fire
    ''' does not matter.
    ''' </summary>
    Private Sub Rb_SelectedFlds_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SelectedFlds.CheckedChanged
        If Rb_SelectedFlds.Checked = True Then
            Grp_SelectNumericFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_EntireSheet.Visible = False
        ElseIf Rb_SelectedRange.Checked = True Then
            Grp_SelectNumericFlds.Visible = False
            Grp_SelectedRange.Visible = True
            Grp_EntireSheet.Visible = False
        ElseIf Rb_EntireSheet.Checked = True Then
            Grp_SelectNumericFlds.Visible = False
            Grp_SelectedRange.Visible = False
            Grp_EntireSheet.Visible = True
        End If
    End Sub

    Private Sub Rb_SelectedRange_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_SelectedRange.CheckedChanged
        If Rb_SelectedRange.Checked = True Then
            Grp_SelectNumericFlds.Visible = False
            Grp_SelectedRange.Visible = True
            Grp_EntireSheet.Visible = False
        ElseIf Rb_SelectedFlds.Checked = True Then
            Grp_SelectNumericFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_EntireSheet.Visible = False
        ElseIf Rb_EntireSheet.Checked = True Then
            Grp_SelectNumericFlds.Visible = False
            Grp_SelectedRange.Visible = False
            Grp_EntireSheet.Visible = True
        End If
    End Sub

    Private Sub Rb_EntireSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_EntireSheet.CheckedChanged
        If Rb_EntireSheet.Checked = True Then
            Grp_SelectNumericFlds.Visible = False
            Grp_SelectedRange.Visible = False
            Grp_EntireSheet.Visible = True
        ElseIf Rb_SelectedFlds.Checked = True Then
            Grp_SelectNumericFlds.Visible = True
            Grp_SelectedRange.Visible = False
            Grp_EntireSheet.Visible = False
        ElseIf Rb_SelectedRange.Checked = True Then
            Grp_SelectNumericFlds.Visible = False
            Grp_SelectedRange.Visible = True
            Grp_EntireSheet.Visible = False
        End If
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            Call SelectAll(Chk_SelectFlds)
        ElseIf Chk_SelectAll.Checked = False Then
            Call UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        ' All validation runs before Excel alerts and screen updating are switched off, so an
        ' early Exit Sub leaves those settings untouched.
        If Rb_SelectedFlds.Checked = True Then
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
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Call STartProgressBar()
        Try

            If Rb_SelectedFlds.Checked = True Then

                If Rb_FormulaToText.Checked = True Then 'FOrmula to Text

                    For i = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                        Dim StrFldName As String = Nothing
                        Dim strCellAddress As String = Nothing
                        StrFldName = Chk_SelectFlds.CheckedItems(i).ToString
                        ' Find starts after the last cell of the sheet and wraps to A1, searching
                        ' by rows. That way headers in row 1 are found before matching
                        ' cells further down.
                        Globals.ThisAddIn.Application.Rows("1:1").Select()
                        ' If a header is not found, Find returns Nothing and .Select() throws. The
                        ' outer Catch then reports it, and any remaining checked fields are not
                        ' processed.
                        Globals.ThisAddIn.Application.Cells.Find(What:=If(StrFldName, ""), After:=Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.Rows.Count, Globals.ThisAddIn.Application.Columns.Count), LookAt:=Excel.XlLookAt.xlWhole, LookIn:=Excel.XlFindLookIn.xlFormulas, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()

                        strCellAddress = Globals.ThisAddIn.Application.Selection.Address
                        ' The REMOVEALPHA result is used as both ends of the Columns range, so the
                        ' Replace below acts on that one column of the found header.
                        strCellAddress = REMOVEALPHA(strCellAddress)

                        Globals.ThisAddIn.Application.Columns(strCellAddress & ":" & strCellAddress).Select()

                        ' With xlPart, every " =" anywhere in a cell is collapsed. For example,
                        ' the text " =IF(A1 =B1,1,0)" becomes "=IF(A1=B1,1,0)", which Excel then
                        ' stores as a formula.
                        Globals.ThisAddIn.Application.Selection.Replace(What:=" =", Replacement:="=", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        Globals.ThisAddIn.Application.Range("A1").Select()

                    Next



                ElseIf Rb_TextToFormula.Checked = True Then 'Text to formula
                    For i = 0 To Chk_SelectFlds.CheckedItems.Count - 1
                        Dim StrFldName As String = Nothing
                        Dim strCellAddress As String = Nothing

                        StrFldName = Chk_SelectFlds.CheckedItems(i).ToString
                        Globals.ThisAddIn.Application.Rows("1:1").Select()
                        Globals.ThisAddIn.Application.Cells.Find(What:=If(StrFldName, ""), After:=Globals.ThisAddIn.Application.Cells(Globals.ThisAddIn.Application.Rows.Count, Globals.ThisAddIn.Application.Columns.Count), LookAt:=Excel.XlLookAt.xlWhole, LookIn:=Excel.XlFindLookIn.xlFormulas, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlNext, MatchCase:=False, SearchFormat:=False).Select()
                        strCellAddress = Globals.ThisAddIn.Application.Selection.Address
                        strCellAddress = REMOVEALPHA(strCellAddress)
                        Globals.ThisAddIn.Application.Columns(strCellAddress & ":" & strCellAddress).Select()

                        ' This is the reverse of the branch above: every "=" in the column gets a
                        ' leading space. For example, "=IF(A1=B1,1,0)" becomes " =IF(A1 =B1,1,0)",
                        ' which Excel keeps as text because it no longer starts with "=".
                        Globals.ThisAddIn.Application.Selection.Replace(What:="=", Replacement:=" =", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        Globals.ThisAddIn.Application.Range("A1").Select()

                    Next

                End If


            ElseIf Rb_SelectedRange.Checked = True Then

                Dim StartingRange As String = Trim(Txt_StartingRange.Text)
                Dim EndingRange As String = Trim(Txt_EndingRange.Text)

                If Rb_FormulaToText.Checked = True Then

                    ' The typed text is passed as it is; an invalid address throws and is
                    ' reported by the Catch below.
                    Globals.ThisAddIn.Application.Range(StartingRange & ":" & EndingRange).Select()
                    ' The Replace acts on every cell of the typed rectangle, using the same " ="
                    ' to "=" rule as the column branch.
                    Globals.ThisAddIn.Application.Selection.Replace(What:=" =", Replacement:="=", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                    Globals.ThisAddIn.Application.Range("A1").Select()

                ElseIf Rb_TextToFormula.Checked = True Then
                    Globals.ThisAddIn.Application.Range(StartingRange & ":" & EndingRange).Select()
                    Globals.ThisAddIn.Application.Selection.Replace(What:="=", Replacement:=" =", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                    Globals.ThisAddIn.Application.Range("A1").Select()

                End If

            ElseIf Rb_EntireSheet.Checked = True Then

                If Rb_FormulaToText.Checked = True Then

                    If Rb_Default.Checked = True Then
                        ' Default mode changes only how the active window displays cells, not
                        ' their contents. No Replace runs, so this cannot fail on a missing
                        ' header.
                        Globals.ThisAddIn.Application.ActiveWindow.DisplayFormulas = False
                    ElseIf Rb_Manual.Checked = True Then
                        ' This address covers the full worksheet grid of 16384 columns by 1048576
                        ' rows, so every cell on the active sheet goes through the Replace.
                        Globals.ThisAddIn.Application.Range("A1:XFD1048576").Select()
                        Globals.ThisAddIn.Application.Selection.Replace(What:=" =", Replacement:="=", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    End If
                ElseIf Rb_TextToFormula.Checked = True Then
                    If Rb_Default.Checked = True Then
                        Globals.ThisAddIn.Application.ActiveWindow.DisplayFormulas = True
                    ElseIf Rb_Manual.Checked = True Then
                        Globals.ThisAddIn.Application.Range("A1:XFD1048576").Select()
                        Globals.ThisAddIn.Application.Selection.Replace(What:="=", Replacement:=" =", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, ReplaceFormat:=False)
                        Globals.ThisAddIn.Application.Range("A1").Select()
                    End If
                End If

            End If
        Catch ex As Exception
            ' Any failure above, such as an unfound header or an invalid typed address, ends the
            ' conversion at that point. Changes already made by the Replace are not undone.
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' These steps run after both success and a caught error, so the progress bar ends and
        ' Excel alerts and screen updating are turned back on either way. The settings belong to
        ' the Excel application, so closing the form first does not affect them.
        Call EndProgressBar()
        Me.Close()

        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    ''' <summary>
    ''' Btn_Cancel sets alerts and screen updating back on even though only Btn_OK turns them off.
    ''' </summary>
    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True


    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        ' Both calls open the same topic anchor, and only the help file chosen by
        ' eCAAT_TS_SelectState differs.
        If eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ConvertCells.html#IDH_ConvertFormula")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ConvertCells.html#IDH_ConvertFormula")
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        ' The tip form is shown modally and disposed by Using when the dialog returns.
        Using Frm_TpList As New Frm_TipOftheDay
            Frm_TpList.ShowDialog()
        End Using
    End Sub
End Class

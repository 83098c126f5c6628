' Lets the user tick numeric columns of the active Excel sheet and fills the empty cells below
' each column's header with zero. The load handler fills the checklist, or tells the user and
' disposes the form when no numeric or money fields exist. The OK handler finds each ticked column
' by matching its name in row 1, turns the column's formulas into values, then writes 0 into every
' empty cell. When the extra box is ticked, a second pass also zeros cells whose text collapses to
' a single space. The OK handler turns alerts and screen updating off and restores them on each of
' its exits.
Option Compare Text
Imports Microsoft.Office.Interop
Public Class Frm_ReplaceBlankWithZero

    Private Sub Frm_ReplaceBlankWithZero_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If eCAAT_BI_SelectState = True Then
            QuickTip = "Blank Cells With Zeros"
        ElseIf eCAAT_TS_SelectState = True Then
            QuickTip = "Blank Cells With Zeros"
        Else
            QuickTip = "Blank Cells With Zeros"
        End If

        ' Any error raised while loading is caught here with no message, and the form stays open.
        Try


            Stylize(Me)

            ' Both field lists empty means nothing can be listed, so the form disposes itself
            ' instead of showing an empty checklist.
            If gCFNum.Count = 0 And gCFMoney.Count = 0 Then
                MessageBox.Show("No Numeric fields are available to perform this task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Application.DoEvents()
                Me.Dispose()
                Exit Sub
            End If


            ' Clearing first keeps items from being added twice before AddGroupByFieldsPre refills
            ' the list.
            Chkl_NumericCols.Items.Clear()

            AddGroupByFieldsPre(Chkl_NumericCols)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SelectAll.CheckedChanged
        If chk_SelectAll.Checked Then
            SelectAll(Chkl_NumericCols)
        Else
            UnSelectAll(Chkl_NumericCols)
        End If
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_OK.Click
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False

        Try
            ' The switches are restored before this early exit so Excel is not left without alerts
            ' or screen updates.
            If Chkl_NumericCols.CheckedItems.Count = 0 Then
                MessageBox.Show("Select the columns to perform the task", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Exit Sub
            End If

            ' Checked names are gathered in list order, and that order drives both passes below.
            Dim ar_Cols As New ArrayList
            For i As Integer = 0 To Chkl_NumericCols.Items.Count - 1
                If Chkl_NumericCols.GetItemChecked(i) Then
                    ar_Cols.Add(Chkl_NumericCols.Items(i).ToString)
                End If
            Next

            Dim ColName As String = Nothing
            Dim activeSheetName As String = Nothing

            activeSheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
            Globals.ThisAddIn.Application.Worksheets(activeSheetName).Select()

            ' Read once and used as the last row number: with a header in row 1 and data through
            ' row 50, the count is 50 and rows 2 to 50 are processed.
            Dim MaxRowCount As Object = Globals.ThisAddIn.Application.ActiveSheet.usedrange.rows.count
            Dim Mx As Object

            For Kl As Integer = 0 To ar_Cols.Count - 1
                ColName = ar_Cols.Item(Kl).ToString

                ' Match with 0 needs an exact header match and gives a 1-based column number:
                ' "Amount" in column C gives 3, so C2:C50 is processed. A missing header raises an
                ' error that the outer Catch shows as a message.
                Mx = Globals.ThisAddIn.Application.WorksheetFunction.Match(ColName, Globals.ThisAddIn.Application.Sheets(activeSheetName).Rows(1), 0)

                Dim SelResult As Object = Globals.ThisAddIn.Application.Worksheets(activeSheetName).Select()

                Dim myRg1 As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, Mx), Globals.ThisAddIn.Application.Cells(MaxRowCount, Mx))

                SelResult = Nothing

                myRg1.Select()

                ' Writing the range's values back onto itself replaces formulas with their current
                ' results before the blank check.
                Globals.ThisAddIn.Application.Selection.Value = Globals.ThisAddIn.Application.Selection.Value

                For Each Ra As Excel.Range In Globals.ThisAddIn.Application.Selection
                    ' Only cells with no value are changed; existing numbers, text and zeros are
                    ' kept.
                    If Ra.Value IsNot Nothing Then
                    Else
                        Ra.Value = 0
                    End If
                Next

            Next

            ' Errors in this optional pass are swallowed, so selecting A1, disposing the form and
            ' restoring the switches still run.
            Try
                If Chk_ZeroWithInvisibleSpaces.Checked = True Then
                    For Kl As Integer = 0 To ar_Cols.Count - 1
                        ColName = ar_Cols.Item(Kl).ToString

                        Mx = Globals.ThisAddIn.Application.WorksheetFunction.Match(ColName, Globals.ThisAddIn.Application.Sheets(activeSheetName).Rows(1), 0)

                        Dim SelResult As Object = Globals.ThisAddIn.Application.Worksheets(activeSheetName).Select()

                        Dim myRg1 As Excel.Range = Globals.ThisAddIn.Application.Range(Globals.ThisAddIn.Application.Cells(2, Mx), Globals.ThisAddIn.Application.Cells(MaxRowCount, Mx))

                        SelResult = Nothing

                        myRg1.Select()
                        Dim str As String = Nothing
                        For Each Ra As Excel.Range In Globals.ThisAddIn.Application.Selection

                            ' Cells that were empty already hold 0 from the first pass, so each
                            ' value here converts to text.
                            str = Ra.Value

                            ' Runs of two or more spaces shrink to one, so a cell holding "   "
                            ' becomes " " and is zeroed, while "  a" becomes " a" and is kept.
                            str = System.Text.RegularExpressions.Regex.Replace(str, "[ ]{2,}", " ", System.Text.RegularExpressions.RegexOptions.None)

                            If str = " " Then
                                Ra.Select()
                                Ra.Value = 0
                            End If

                        Next

                    Next
                End If
            Catch ex As Exception

            End Try


            ' Selecting A1 replaces the column selection left by the passes above.
            Globals.ThisAddIn.Application.Range("A1:A1").Select()

            Me.Dispose()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True

        Catch ex As Exception
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
        If eCAAT_BI_SelectState = True Then
            ' The same help topic opens from whichever help file matches the current state flags.
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "ConvertCells.html#IDH_BlankCellsWithZerosSNAC")
        ElseIf eCAAT_TS_SelectState = True Then
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ConvertCells.html#IDH_BlankCellsWithZerosSNAC")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ConvertCells.html#IDH_BlankCellsWithZerosSNAC")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using

    End Sub

End Class

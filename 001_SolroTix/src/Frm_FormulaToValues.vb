''' <summary>
''' A dialog that lists the workbook's worksheets and turns formulas into their current values on
''' the sheets the user checks. Loading fills the checked list, and the select-all box checks or
''' clears every entry. OK visits each checked name in turn, selects that sheet, and pastes its used
''' range over itself as values. It then returns to the sheet that was active before. Alerts and
''' screen updating are switched off for the run and switched back on when OK finishes or Cancel is
''' pressed.
''' </summary>
Public Class Frm_FormulaToValues

    Private Sub Frm_FormulaToValues_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If eCAAT_TS_SelectState = True Then
            QuickTip = "Convert - Formula To Values"
        Else
            QuickTip = "Formula To Values"
        End If

        ' Any error while reading the sheets is swallowed, so the list keeps whatever names were
        ' added before it.
        Try
            For Each wrksheet In Globals.ThisAddIn.Application.Worksheets
                Chlb_SelectWorksheet.Items.Add(wrksheet.Name)
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chlb_SelectWorksheet)
        Else
            UnSelectAll(Chlb_SelectWorksheet)
        End If
    End Sub

    Private Sub buttonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonOK.Click
        ' With nothing checked, this returns before alerts or screen updating are touched, so
        ' nothing needs restoring.
        If Chlb_SelectWorksheet.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one worksheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            Dim SheetName As String = ""
            ' Saved because the loop changes the active sheet on each pass.
            SheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
            For i = 0 To Chlb_SelectWorksheet.CheckedItems.Count - 1
                Dim SelectSheet As String = ""
                SelectSheet = Chlb_SelectWorksheet.CheckedItems(i).ToString
                Globals.ThisAddIn.Application.Sheets(SelectSheet).Select()
                ' The block reads ActiveSheet rather than the named sheet, so it depends on the
                ' Select just above.
                With Globals.ThisAddIn.Application.ActiveSheet.UsedRange
                    .Copy()
                    ' Pasting only values onto the same cells drops the formulas; a cell holding
                    ' =A1*2 with A1 at 5 ends up holding 10.
                    .PasteSpecial(Microsoft.Office.Interop.Excel.XlPasteType.xlPasteValues)
                End With
                Globals.ThisAddIn.Application.CutCopyMode = False
            Next
            ' A sheet that throws skips this line, leaving that sheet active.
            Globals.ThisAddIn.Application.Sheets(SheetName).Select()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Me.Close()
        Call EndProgressBar()
        ' This runs after the Try, so alerts and screen updating come back on even when a sheet
        ' fails, and that failure is shown to the user first.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonCancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonHelp.Click
        If eCAAT_TS_SelectState = True Then
            ' The same flag that picks the quick-tip title also picks the help file; both branches
            ' open the same topic.
            Help.ShowHelp(Me, gReHelpFile_TS, HelpNavigator.Topic, "ConvertCells.html#IDH_FormulaToValues")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ConvertCells.html#IDH_FormulaToValues")
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog closes.
        Using frm_QuickTip = New Frm_TipOftheDay
            frm_QuickTip.ShowDialog()
        End Using
    End Sub
End Class

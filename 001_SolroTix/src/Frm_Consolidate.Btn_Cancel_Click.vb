' Cancels the consolidation by clearing the saved-template modified flag, closing the form and
' deleting each sheet named in Ary_Mul_AppendFile_Del from workbook Cp, then returning to AVSheet;
' the help button picks a help file by the current selection mode.
Imports Microsoft.Office.Interop
Partial Public Class Frm_Consolidate

    Private Sub Btn_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Cancel.Click
        SavedTemplate_ModifiedStatus = "False"
        Me.Close()

        Try
            ' If Cp does not name an open workbook, the empty Catch skips all cleanup.
            Globals.ThisAddIn.Application.Workbooks(Cp).Activate()
            For i As Integer = 0 To Ary_Mul_AppendFile_Del.Count - 1
                Dim StrSheetName_ As String = Nothing
                StrSheetName_ = Ary_Mul_AppendFile_Del.Item(i).ToString
                ' Alerts are off so Excel deletes without a confirm prompt; a missing sheet name
                ' raises and leaves later names undeleted.
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.Sheets(StrSheetName_).Delete()
                Globals.ThisAddIn.Application.DisplayAlerts = True
            Next
            Globals.ThisAddIn.Application.ActiveWorkbook.Sheets(AVSheet).Select()
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Globals.ThisAddIn.Application.ScreenUpdating = True
            GC.Collect()
        Catch ex As Exception

        End Try
        ' These are restored outside Try so a failure part-way through still turns alerts and
        ' screen updating back on.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Help_Click(sender As System.Object, e As System.EventArgs) Handles Btn_Help.Click
        ' The BI flag is checked first, so it takes priority when both flags are set.
        If eCAAT_BI_SelectState Then ' kiểm soát đang mở chế độ lựa chọn  bảng eCAAT_BI khi nhân F1
            Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "Consolidate.html")
        ElseIf eCAAT_Pro_SelectState Then
            Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "ConsolidateColumns.html")
        Else
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "Consolidate.html")
        End If

    End Sub
End Class

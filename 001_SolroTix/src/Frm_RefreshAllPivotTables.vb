' Lets the user tick worksheets in the running Excel instance and refreshes the pivot tables on
' each ticked sheet. Loading fills the checklist from the Worksheets collection and ticks Select
' All, whose handler checks or clears the items through SelectAll and UnSelectAll. OK walks the
' ticked names, selecting each sheet so ActiveSheet points at it, then reselects the sheet that
' was active at the start. Alerts and screen updating are off during the run, and both OK and
' Cancel turn them back on.
Imports Microsoft.Office.Tools.Excel
Public Class Frm_RefreshAllPivotTables
    Private Sub Frm_RefreshAllPivotTables_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        QuickTip = "Refresh Pivot Tables"
        With Me
            Try
                For Each ws In Globals.ThisAddIn.Application.Worksheets
                    Chlb_SelectWorksheet.Items.Add(ws.Name)
                Next
                ' Setting Checked raises CheckedChanged, so every listed sheet starts ticked
                ' through the handler below.
                Chk_SelectAll.Checked = True
            Catch ex As Exception
            End Try
        End With
    End Sub
    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked Then
            SelectAll(Chlb_SelectWorksheet)
        Else
            UnSelectAll(Chlb_SelectWorksheet)

        End If
    End Sub

    Private Sub buttonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOK.Click
        ' With nothing ticked, the method returns before DisplayAlerts or ScreenUpdating is
        ' changed, so nothing has to be restored.
        If Chlb_SelectWorksheet.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one worksheet to perform this function", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Dim strActiveWorksheet As String = ""
        Try
            ' This is captured before the loop because each Select changes the active sheet. If
            ' the loop throws, the outer Catch restores it and reports the error.
            strActiveWorksheet = Globals.ThisAddIn.Application.ActiveSheet.Name
            For N As Integer = 0 To Chlb_SelectWorksheet.CheckedItems.Count - 1
                Dim strSheetName As String = ""
                strSheetName = Chlb_SelectWorksheet.CheckedItems(N).ToString
                ' Select makes this sheet the ActiveSheet that the inner loop reads its
                ' PivotTables from.
                Globals.ThisAddIn.Application.Sheets(strSheetName).Select()
                Try
                    For Each pt As Object In Globals.ThisAddIn.Application.ActiveSheet.PivotTables
                        pt.RefreshTable()
                    Next
                Catch ex As Exception
                    ' If any pivot table on this sheet throws, the whole active workbook is
                    ' refreshed instead, and the loop carries on with the next ticked sheet.
                    Globals.ThisAddIn.Application.ActiveWorkbook.RefreshAll()
                End Try
            Next
            Globals.ThisAddIn.Application.Sheets(strActiveWorksheet).Select()
        Catch ex As Exception
            ' An empty name means the failure came before the active sheet was recorded, so there
            ' is nothing to go back to. A failure while reselecting is ignored so the original
            ' message is still shown.
            If strActiveWorksheet <> "" Then
                Try
                    Globals.ThisAddIn.Application.Sheets(strActiveWorksheet).Select()
                Catch
                End Try
            End If
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Reached after success and after a reported error alike, so both paths restore the Excel
        ' settings.
        Me.Close()
        EndProgressBar()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub buttonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonHelp.Click
        Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "")
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        Using frm As New Frm_TipOftheDay
            frm.ShowDialog()
        End Using
    End Sub
End Class

Imports Microsoft.Office.Tools.Excel
Imports System.Windows.Forms
Imports WinCERStrings1
Imports WINCER_GRD.Column
Imports WINCER_GRD.Row
Imports WINCER_GRD.Cell
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_ColumnarDetails
    Inherits System.Windows.Forms.Form

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click

        Me.Close()
        ' Turn the host's alerts and screen updating back on after closing.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Dim objTipDialog As New Frm_TipOftheDay
        objTipDialog.ShowDialog()
    End Sub
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        Try
            Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "ColumnarDetails.html")

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes used columns on the active sheet that hold only one entry; any error ends the pass
    ''' silently.
    ''' </summary>
    Private Sub EmptyColumns()

        Dim column As Long

        Dim i As Long

        Try

            column = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count


            ' Walk from the last column down so each deletion only shifts columns already checked.
            For i = column To 1 Step -1

                ' A count of one means the column holds a single non-empty cell.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 1 Then

                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value IsNot DBNull.Value Then

                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete

                    End If

                End If

            Next


        Catch ex As Exception

        End Try


    End Sub

    Private Sub Chk_TransposeColToDisplays_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_TransposeColToDisplays.CheckedChanged
        ' Only checking the box opens the transpose dialog.
        If (Chk_TransposeColToDisplays.Checked = True) Then
            Dim objTransposeColToDisplays As New Frm_TransposeColumnsToDisplay
            objTransposeColToDisplays.ShowDialog()
        End If

    End Sub

End Class

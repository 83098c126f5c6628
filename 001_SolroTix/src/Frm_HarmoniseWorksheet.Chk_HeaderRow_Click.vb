' Keeps the remove-top-rows checkbox in step with its textbox, lets the user pick the header row
' straight from the Excel sheet when the header-row checkbox is ticked, and opens the tips dialog.
' The picked range's address goes into txt_CellAddress without dollar signs. While the range
' prompt is open, Excel screen updating is switched on and alerts are switched off, and both are
' restored afterwards.
Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class Frm_HarmoniseWorksheet
    Inherits System.Windows.Forms.Form

    Private Sub Txt_RemoveTopXRows_TextChanged(sender As Object, e As EventArgs) Handles Txt_RemoveTopXRows.TextChanged
        ' Any non-empty text, even spaces, ticks the checkbox, and clearing the box unticks it.
        If Txt_RemoveTopXRows.Text <> "" Then
            Chk_RemoveTopXRows.Checked = True
        Else
            Chk_RemoveTopXRows.Checked = False
        End If
    End Sub

    Private Sub Chk_HeaderRow_Click(sender As Object, e As EventArgs) Handles Chk_HeaderRow.Click
        Try
            If Chk_HeaderRow.Checked = True Then '// If Header row checkbox is ticked
                txt_CellAddress.Enabled = True     '// enable txt_CellAddress
                '// an inputbox will be shown, so the user can select the range for txt_CellAddress
                Dim rng As Microsoft.Office.Interop.Excel.Range = Nothing
                ' The sheet must redraw while the user selects, so screen updating is on only for
                ' the prompt and turned off again below.
                Globals.ThisAddIn.Application.ScreenUpdating = True
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Try
                    ' Type 8 makes InputBox return a Range. On cancel Excel returns False instead,
                    ' so the assignment fails, the empty catch absorbs it and rng stays Nothing.
                    rng = Globals.ThisAddIn.Application.InputBox("Please select the row address of headers of the transaction.", "SPECIFY RANGE", , , , , , 8)
                Catch ex As Exception

                End Try
                Globals.ThisAddIn.Application.DisplayAlerts = True
                Globals.ThisAddIn.Application.ScreenUpdating = False
                ' On cancel the textbox stays enabled and keeps its previous text.
                If rng Is Nothing Then
                    Exit Sub
                Else
                    ' Example: selecting $A$3:$F$3 puts "A3:F3" in the textbox.
                    txt_CellAddress.Text = rng.Address(, , Microsoft.Office.Interop.Excel.XlReferenceStyle.xlA1).Replace("$", "")      '// rng is the range selection
                End If
            ElseIf Chk_HeaderRow.Checked = False Then
                txt_CellAddress.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click      '// When u click on the Quick Tips button, Frm_TipOftheDay form will display
        ' Using disposes the tips form once its modal dialog closes.
        Using Frm_TipOftheDay1 As New Frm_TipOftheDay()
            Frm_TipOftheDay1.ShowDialog()
        End Using
    End Sub

End Class

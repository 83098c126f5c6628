''' <summary>
''' Lets the user pick a new type for each known field and applies it as an Excel number format to
''' that field's column on the active sheet. On load the grid gets one row for each field in
''' gCFOrderFields that appears in gCFNum, gCFStr or gCFDate, holding the field name, its current
''' type and an empty third cell; fields in none of these lists are left out. Btn_Ok_Click reads the
''' third cell of each row and formats the matching column beneath its header. Both buttons restore
''' Excel's alert and screen-updating flags after closing the form.
''' </summary>
Public Class Frm_ChangeDataType

    Private Sub Frm_ChangeDataType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' QuickTip is set before the Try, so it is recorded even if styling or filling the grid
        ' fails.
        Global.SolroTix.GlobalVariable1.QuickTip = "ChangeDataType"

        Try
            ' set look and feel for the calling form
            Call GlobalVariable1.Stylize(Me)

            ' With no fields the message is shown and Load stops, leaving the grid empty while the
            ' form itself stays open.
            If gCFOrderFields.Count = 0 Then
                MessageBox.Show("No fields available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            For k As Integer = 0 To gCFOrderFields.Count - 1
                ' The lists are checked in the order number, text, date, so a field listed in more
                ' than one gets the first matching type.
                If gCFNum.Contains(gCFOrderFields(k)) Then
                    Dim oneRow() As String = {"" & gCFOrderFields(k) & "", "Number", ""}
                    DataGridView1.Rows.Add(oneRow)
                ElseIf gCFStr.Contains(gCFOrderFields(k)) Then
                    Dim oneRow() As String = {"" & gCFOrderFields(k) & "", "Text", ""}
                    DataGridView1.Rows.Add(oneRow)
                ElseIf gCFDate.Contains(gCFOrderFields(k)) Then
                    Dim oneRow() As String = {"" & gCFOrderFields(k) & "", "Date", ""}
                    DataGridView1.Rows.Add(oneRow)
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        ' Alerts and screen updating stay off while the columns are formatted and are turned back
        ' on after the form closes, even when an error ended the loop early.
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            ' lrow is the row count of the used range, and it is used below as the last row to
            ' format.
            Dim lrow As Integer = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            For Each oneRow As DataGridViewRow In DataGridView1.Rows
                ' The formats of To Numeric, To Character and To Date. A row with no Data_Type keeps its column as it is.
                Dim sFormat As String = Nothing
                If oneRow.Cells(2).Value = "Number" Then
                    sFormat = "0"
                ElseIf oneRow.Cells(2).Value = "Text" Then
                    sFormat = "@"
                ElseIf oneRow.Cells(2).Value = "Date" Then
                    sFormat = "m/d/yyyy"
                Else
                    Continue For
                End If
                ' The field's header is found in row 1, and its cells from row 2 to the last row take the format.
                Dim FieldCell = Globals.ThisAddIn.Application.ActiveSheet.Rows(1).Find(What:=oneRow.Cells(0).Value & "", LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=Excel.XlLookAt.xlWhole, MatchCase:=False)
                ' The format covers the cells from just under the header down to row lrow in the
                ' same column; for a header at C1 and lrow 50 that is C2:C50.
                Globals.ThisAddIn.Application.ActiveSheet.Range(FieldCell.Offset(1, 0), Globals.ThisAddIn.Application.ActiveSheet.Cells(lrow, FieldCell.Column)).NumberFormat = sFormat
            Next
        Catch ex As Exception
        End Try
        Me.Close()
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        'closes the form
        Me.Close()

        ' enable alerts and screen updating
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        Exit Sub
    End Sub

    Private Sub Btn_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Help.Click
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its dialog is closed.
        Using tipForm As New Frm_TipOftheDay
            tipForm.ShowDialog()
        End Using
    End Sub
End Class

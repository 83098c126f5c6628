Option Compare Text

''' <summary>
''' Normalize: for each checked column adds a column "Normalized_&lt;column&gt;" right of it whose
''' values are the column's text with special characters removed, runs of spaces made single and
''' leading/trailing spaces trimmed (each step as ticked).
''' </summary>
Public Class Frm_Normalize

    Private Sub Frm_Normalize_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Normalize"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        If gCFAllFields.Count = 0 Then
            MessageBox.Show("No Field Available.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
            Exit Sub
        End If
        For Each fld In If(gCFOrderFields.Count > 0, gCFOrderFields, gCFAllFields)
            Chkl_Columns.Items.Add(fld)
        Next
    End Sub

    Private Sub chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles chk_SelectAll.CheckedChanged
        If chk_SelectAll.Checked Then
            SelectAll(Chkl_Columns)
        Else
            UnSelectAll(Chkl_Columns)
        End If
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        If Chkl_Columns.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select atleast one column", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If Not (chkSpecialChars.Checked Or chkMultipleSpaces.Checked Or chkTrim.Checked) Then
            MessageBox.Show("Please select atleast one option", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim sheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim lastRow As Integer = sheet.UsedRange.Rows.Count
        Close()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            ' Columns are scanned right to left so inserting a column does not shift those still to do.
            For c As Integer = sheet.UsedRange.Columns.Count To 1 Step -1
                Dim header As String = CStr(sheet.Cells(1, c).Value)
                If Not Chkl_Columns.CheckedItems.Contains(header) Then Continue For
                sheet.Columns(c + 1).Insert()
                sheet.Cells(1, c + 1).Value = "Normalized_" & header
                For r As Integer = 2 To lastRow
                    Dim v As Object = sheet.Cells(r, c).Value
                    If v Is Nothing OrElse v Is DBNull.Value Then Continue For
                    sheet.Cells(r, c + 1).Value = If(TypeOf v Is String, NormalizeText(CStr(v)), v)
                Next
            Next
            sheet.Columns.AutoFit()
        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

    Private Function NormalizeText(ByVal text As String) As String
        If chkSpecialChars.Checked Then
            text = System.Text.RegularExpressions.Regex.Replace(text, "[^\p{L}\p{N}\s]", "")
        End If
        If chkMultipleSpaces.Checked Then
            text = System.Text.RegularExpressions.Regex.Replace(text, "\s{2,}", " ")
        End If
        If chkTrim.Checked Then
            text = text.Trim()
        End If
        Return text
    End Function

End Class

Option Compare Text

''' <summary>Upper Case: converts the text of the checked character columns (below the header) to upper case.</summary>
Public Class Frm_UpperCase

    Private Sub Frm_UpperCase_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Upper Case"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        If gCFStr.Count = 0 Then
            MessageBox.Show("No Character Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
            Exit Sub
        End If
        For Each fld In gCFOrderFields
            If gCFStr.Contains(fld.ToString) Then Chk_SelectFlds.Items.Add(fld)
        Next
        Chk_SelectAll.Checked = True
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked Then
            SelectAll(Chk_SelectFlds)
        Else
            UnSelectAll(Chk_SelectFlds)
        End If
    End Sub

    Private Sub buttonCancel_Click(sender As Object, e As EventArgs) Handles buttonCancel.Click
        Close()
    End Sub

    Private Sub buttonOK_Click(sender As Object, e As EventArgs) Handles buttonOK.Click
        If Chk_SelectFlds.CheckedItems.Count = 0 Then
            MessageBox.Show("Please select a Field", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim sheet As Object = Globals.ThisAddIn.Application.ActiveSheet
        Dim lastRow As Integer = sheet.UsedRange.Rows.Count
        Close()
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
            For c As Integer = 1 To sheet.UsedRange.Columns.Count
                If Not Chk_SelectFlds.CheckedItems.Contains(CStr(sheet.Cells(1, c).Value)) Then Continue For
                For r As Integer = 2 To lastRow
                    Dim cell As Object = sheet.Cells(r, c)
                    If CBool(cell.HasFormula) Then Continue For
                    Dim v As Object = cell.Value
                    If TypeOf v Is String Then cell.Value = UCase(CStr(v))
                Next
            Next
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.ScreenUpdating = True
    End Sub

End Class

Option Compare Text

''' <summary>
''' Organise - Rename Worksheets: lists the worksheets of the active workbook with an editable new
''' name each and renames those whose name was changed, after checking the names Excel accepts.
''' </summary>
Public Class Frm_RenameWorksheets

    Private Sub Frm_RenameWorksheets_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Rename Worksheets"
        Try
            Stylize(Me)
        Catch ex As Exception
        End Try
        For Each ws In Globals.ThisAddIn.Application.ActiveWorkbook.Worksheets
            DataGridView1.Rows.Add(CStr(ws.Name), CStr(ws.Name))
        Next
    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles Btn_Cancel.Click
        Close()
    End Sub

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles Btn_OK.Click
        DataGridView1.EndEdit()
        Dim newNames As New List(Of String)
        For Each row As DataGridViewRow In DataGridView1.Rows
            If row.IsNewRow Then Continue For
            Dim newName As String = Trim(CStr(row.Cells(1).Value))
            If newName = "" Or newName.Length > 31 Or newName.IndexOfAny(":\/?*[]".ToCharArray()) >= 0 Or newName.StartsWith("'") Or newName.EndsWith("'") Then
                MessageBox.Show("Please rename Worksheet with valid name (without special characters)." & vbCrLf & "Invalid name: " & newName, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            For Each other As String In newNames
                If String.Equals(other, newName, StringComparison.OrdinalIgnoreCase) Then
                    MessageBox.Show("The name """ & newName & """ is given to more than one worksheet.", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Next
            newNames.Add(newName)
        Next
        Dim book As Object = Globals.ThisAddIn.Application.ActiveWorkbook
        Try
            ' Changed sheets first get a temporary name, so swapping two names does not clash.
            Dim changed As New List(Of Integer)
            For i As Integer = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(i).IsNewRow Then Continue For
                If CStr(DataGridView1.Rows(i).Cells(0).Value) <> newNames(i) Then
                    book.Worksheets(CStr(DataGridView1.Rows(i).Cells(0).Value)).Name = "eCAATRen_" & i
                    changed.Add(i)
                End If
            Next
            For Each i As Integer In changed
                book.Worksheets("eCAATRen_" & i).Name = newNames(i)
            Next
        Catch ex As Exception
            MessageBox.Show(WINCER_Err_Msg, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        Close()
    End Sub

End Class

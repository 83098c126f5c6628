' Lets the user choose and order column names from gCFAllFields in a checked list, then writes the
' checked names into SelectMultipleCol. Load fills the list, four buttons move the highlighted
' entry, the select-all box passes the list to SelectAll or UnSelectAll, and OK rebuilds
' SelectMultipleCol from the checked items in on-screen order before closing. Cancel closes
' without touching SelectMultipleCol. Option Compare Text makes the item comparisons in the move
' handlers case-insensitive.
Option Compare Text

Public Class Frm_SelectMultipleColumn

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        ' Cleared first so it holds only this pass's checked names, in displayed order; an
        ' exception is swallowed and the form still closes, keeping whatever was added before it.
        SelectMultipleCol.Clear()
        Try
            For Chk As Integer = 0 To Chk_SelectMultipleCol.CheckedItems.Count - 1
                Dim SelectedColumn As String = Nothing
                SelectedColumn = Chk_SelectMultipleCol.CheckedItems.Item(Chk).ToString()
                SelectMultipleCol.Add(SelectedColumn)
            Next
        Catch ex As Exception

        End Try
        Me.Close()
    End Sub

    Private Sub Frm_SelectMultipleColumn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' With no fields the list stays empty, so OK would leave SelectMultipleCol empty.
            If gCFAllFields.Count = 0 Then
                MessageBox.Show("No columns available in this worksheet", "T-CAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            For i As Integer = 0 To gCFAllFields.Count - 1
                Chk_SelectMultipleCol.Items.Add(gCFAllFields(i))
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked = True Then
            SelectAll(Chk_SelectMultipleCol)
        ElseIf Chk_SelectAll.Checked = False Then
            UnSelectAll(Chk_SelectMultipleCol)
        End If
    End Sub

    Private Sub Btn_FullUp3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FullUp3.Click
        Try
            ' An empty list or no highlighted item throws here or below, and the catch ignores it.
            ' RemoveAt reads SelectedIndex after the insert, relying on the highlight following
            ' the original down one place: [A,B,C] with C becomes [C,A,B,C], then index 3 is
            ' removed, giving [C,A,B]. The inserted copy starts unchecked.
            If Chk_SelectMultipleCol.SelectedItem = Chk_SelectMultipleCol.Items(0) Then Exit Sub
            Chk_SelectMultipleCol.Items.Insert(0, Chk_SelectMultipleCol.Items(Chk_SelectMultipleCol.SelectedIndex))
            Chk_SelectMultipleCol.Items.RemoveAt(Chk_SelectMultipleCol.SelectedIndex)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_Up3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Up3.Click
        Try
            If Chk_SelectMultipleCol.SelectedItem = Chk_SelectMultipleCol.Items(0) Then Exit Sub
            ' Swaps with the upper neighbour: [A,B,C] with B becomes [A,B,A,C], then index 0 is
            ' removed, giving [B,A,C].
            Chk_SelectMultipleCol.Items.Insert(Chk_SelectMultipleCol.SelectedIndex + 1, Chk_SelectMultipleCol.Items(Chk_SelectMultipleCol.SelectedIndex - 1))
            Chk_SelectMultipleCol.Items.RemoveAt(Chk_SelectMultipleCol.SelectedIndex - 1)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_Down3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Down3.Click
        Try
            Dim b As Integer = Chk_SelectMultipleCol.Items.Count - 1
            If Chk_SelectMultipleCol.SelectedItem = Chk_SelectMultipleCol.Items(b) Then Exit Sub
            ' The lower neighbour's copy goes before the highlighted item, which shifts down one,
            ' so +1 hits the original: [A,B,C] with B gives [A,C,B,C], then [A,C,B].
            Chk_SelectMultipleCol.Items.Insert(Chk_SelectMultipleCol.SelectedIndex, Chk_SelectMultipleCol.Items(Chk_SelectMultipleCol.SelectedIndex + 1))
            Chk_SelectMultipleCol.Items.RemoveAt(Chk_SelectMultipleCol.SelectedIndex + 1)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub Btn_FullDown3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FullDown3.Click
        Try
            Dim b As Integer = Chk_SelectMultipleCol.Items.Count - 1
            If Chk_SelectMultipleCol.SelectedItem = Chk_SelectMultipleCol.Items(b) Then Exit Sub
            ' b + 1 equals Count, so the copy is appended and the original removed: [A,B,C] with A
            ' becomes [B,C,A].
            Chk_SelectMultipleCol.Items.Insert(b + 1, Chk_SelectMultipleCol.Items(Chk_SelectMultipleCol.SelectedIndex))
            Chk_SelectMultipleCol.Items.RemoveAt(Chk_SelectMultipleCol.SelectedIndex)
        Catch ex As Exception

        End Try

    End Sub
End Class

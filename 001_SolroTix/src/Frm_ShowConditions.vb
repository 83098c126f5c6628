' Shows the entries of the shared Manual_Condition collection in a list box and lets the user
' delete selected ones. Changes stay in the list box until OK copies them back into the
' collection. Cancel closes without changing the collection.
Option Compare Text
Public Class Frm_ShowConditions
    Private Sub Frm_ShowConditions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Lst_ShowConditions.Items.Clear()
        Try
            ' Any exception ends the loop silently, so only the entries added before it stay in
            ' the list.
            For ai As Integer = 0 To Manual_Condition.Count - 1
                Dim val As String = Nothing
                val = Manual_Condition(ai).ToString()
                Lst_ShowConditions.Items.Add(val)
            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Btn_Ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Ok.Click
        ' The collection is rebuilt from the list box in order, so removed entries are dropped for
        ' good.
        Manual_Condition.Clear()
        Try
            For ai As Integer = 0 To Lst_ShowConditions.Items.Count - 1
                Manual_Condition.Add(Lst_ShowConditions.Items(ai).ToString)
            Next
        Catch ex As Exception
        End Try

        Me.Close()

    End Sub

    Private Sub Btn_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    Private Sub Btn_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Remove.Click
        Try
            If Lst_ShowConditions.SelectedItem = Nothing Then
                MessageBox.Show("Please Select item", "eCAAT", MessageBoxButtons.OK,
                MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Only the one selected entry is deleted.
            Dim Id As Integer = CInt(Lst_ShowConditions.SelectedIndex)
            Lst_ShowConditions.Items.RemoveAt(Id)

        Catch ex As Exception
        End Try
    End Sub
End Class

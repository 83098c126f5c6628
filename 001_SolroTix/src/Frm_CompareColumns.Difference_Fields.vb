' Collects primary-to-secondary field pairs for a difference comparison, each stored in
' lstDifferenceFlds as one "primary--->secondary" string. The add handler checks both selections
' and rejects repeated pairs, and the remove handler deletes the highlighted pair. Option Compare
' Text makes the string equality tests here case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop


Partial Public Class Frm_CompareColumns
    Inherits System.Windows.Forms.Form

#Region "Difference"

    Private Sub Btn_Difference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Difference.Click
        ' Each failed check resets the Excel cursor and sets DialogResult to None so the form
        ' stays open.
        If ListBox1.SelectedItem = "" Then
            MessageBox.Show("Please Select a Primary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        ElseIf ListBox2.SelectedItem = "" Then
            MessageBox.Show("Please Select a Secondary Field to match", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        For iCount As Integer = 0 To lstDifferenceFlds.Items.Count - 1
            ' Pairs are matched on the joined text, so "Amount--->Total" equals "amount--->TOTAL"
            ' but not "Total--->Amount".
            If lstDifferenceFlds.Items(iCount).ToString = (ListBox1.SelectedItem.ToString + "--->" + ListBox2.SelectedItem.ToString) Then
                MessageBox.Show("The field selected for difference have already been selected!", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Globals.ThisAddIn.Application.Cursor = Excel.XlMousePointer.xlDefault
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
        Next
        ' Direction matters: the primary field is always written left of the arrow.
        lstDifferenceFlds.Items.Add(ListBox1.SelectedItem.ToString + "--->" + ListBox2.SelectedItem.ToString)
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            If lstDifferenceFlds.SelectedItem = Nothing Then
                MessageBox.Show("Please Select item", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Removal is by position, so only the highlighted entry is deleted.
                Dim indx As Integer = lstDifferenceFlds.SelectedIndex
                lstDifferenceFlds.Items.RemoveAt(indx)
            End If
        Catch

        End Try
    End Sub

#End Region

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form once its modal dialog is closed.
        Using TipClass As New Frm_TipOftheDay
            TipClass.ShowDialog()
        End Using
    End Sub
End Class

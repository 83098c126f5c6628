' Fills the field checklist from the global field collection that matches the selected statistics
' tab, checks every entry, then loads default options; the cancel button only closes the form.
' Option Compare Text makes the tab-name tests case-insensitive.
Option Compare Text
Imports SolroTix.GlobalVariable1
Partial Public Class Frm_AnalysisStatistics_Validate
    Inherits System.Windows.Forms.Form

    Private Sub CancelButton_Click(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles Btn_Cancel.Click
        Me.Close()
    End Sub

    ' ==============================================================================================================================
    ' Purpose   : To execute a series of commands when a user invokes Frm_AnalysisStatistics_Validate.
    ' Parameters: None
    ' Returns   : None
    ' ==============================================================================================================================
    Private Sub Frm_AnalysisStatistics_Validate_Load(sender As Object, e As EventArgs)
        Try
            ' The select-all box starts ticked, matching every field being checked below.
            Chk_SelectAll.Checked = True
            ' Only these three tab names fill the list; any other tab leaves the checklist
            ' untouched, but defaults still load.
            If TabStatistics.SelectedTab.Name = "NumericField" Then
                Clb_Fields.Items.Clear()
                For i As Integer = 0 To gCFNum.Count - 1
                    ' Inserting at index i keeps the collection's order; an empty collection
                    ' leaves the list empty.
                    Clb_Fields.Items.Insert(i, gCFNum.Item(i))
                    Clb_Fields.SetItemChecked(i, True)
                Next
            ElseIf TabStatistics.SelectedTab.Name = "DateField" Then
                Clb_Fields.Items.Clear()
                For i As Integer = 0 To gCFDate.Count - 1
                    Clb_Fields.Items.Insert(i, gCFDate.Item(i))
                    Clb_Fields.SetItemChecked(i, True)
                Next
            ElseIf TabStatistics.SelectedTab.Name = "CharacterField" Then
                Clb_Fields.Items.Clear()
                For i As Integer = 0 To gCFStr.Count - 1
                    Clb_Fields.Items.Insert(i, gCFStr.Item(i))
                    Clb_Fields.SetItemChecked(i, True)
                Next
            End If
            LoadDefaultOptions()
        Catch ex As Exception
            ' Any failure, including a missing selected tab, appears in a message box titled with
            ' the form caption.
            System.Windows.Forms.MessageBox.Show(ex.Message, Me.Text, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub
End Class

' Handles option checkboxes on the append form: two options open the consolidate dialog modally
' when checked, and a select-all box hands the display-field list to GlobalVariable1 to select or
' unselect it.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports WinCAAT

Partial Public Class Frm_AppendFiles
    Inherits System.Windows.Forms.Form

    Private Sub Chk_SigleAppendFile_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SigleAppendFile.CheckedChanged
        Try
            ' Only the change to checked opens the dialog; unchecking the box does nothing.
            If (Chk_SigleAppendFile.Checked = True) Then
                Using Frm_AppendFiles_Consolidate As New Frm_AppendFiles_Consolidate
                    ' ShowDialog blocks this handler until the consolidate form closes, and the
                    ' Using block then disposes it.
                    Frm_AppendFiles_Consolidate.ShowDialog()
                End Using
            End If

        Catch ex As Exception
            ' Any exception, including one raised inside the dialog, is shown as a message instead
            ' of propagating.
            MessageBox.Show(ex.Message)
        Finally
        End Try
    End Sub

    ''*************************Actions
    Private Sub Chk_MultipleConsolidateColumns_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_MultipleConsolidateColumns.CheckedChanged
        Try
            If (Chk_MultipleConsolidateColumns.Checked = True) Then
                Dim Frm_AppendFiles_Consolidate As New Frm_AppendFiles_Consolidate
                Frm_AppendFiles_Consolidate.ShowDialog()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
        End Try
    End Sub

    ''*************************Actions
    Private Sub Chk_DF_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_DF_SelectAll.CheckedChanged
        ' Both check states are handled, so each toggle passes the same list to one of the two
        ' helpers.
        If (Chk_DF_SelectAll.Checked = True) Then
            GlobalVariable1.SelectAll(Chlb_DisplayFlds)
        Else
            GlobalVariable1.UnSelectAll(Chlb_DisplayFlds)
        End If
    End Sub

End Class

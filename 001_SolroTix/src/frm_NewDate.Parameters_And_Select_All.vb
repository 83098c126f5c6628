' Supports the new-date form by adding optional OleDb parameters to a command, releasing COM
' objects, and selecting or clearing the displayed-fields list from the select-all checkbox.
Imports System.Data.OleDb
Imports SolroTix.GlobalVariable1
Partial Public Class Frm_NewDate
    Inherits System.Windows.Forms.Form

    Private Shared Sub AssignParameters(ByVal cmd As OleDbCommand, ByVal cmdParameters As OleDbParameter())
        ' A Nothing array adds no parameters, so a caller whose command has no parameters can pass
        ' Nothing.
        If cmdParameters Is Nothing Then Return
        For Each p As OleDbParameter In cmdParameters
            cmd.Parameters.Add(p)
        Next
    End Sub
    ''' <summary>
    ''' Ending The Excel Work
    ''' </summary>
    Private Shared Sub releaseObject1([obj] As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject([obj])
            [obj] = Nothing
        Catch ex As Exception
            ' Release failures are swallowed, and the local reference is cleared either way.
            [obj] = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
  
    Private Sub chk_SelectAllFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_SelectAllFields.CheckedChanged
        'SELECT ALL SELECTED FIELDS IN CHECKLISTBOX
        If chk_SelectAllFields.Checked = True Then
            SelectAll(lstSelFldsToDisplay)
        ElseIf chk_SelectAllFields.Checked = False Then
            UnSelectAll(lstSelFldsToDisplay)
        End If

    End Sub
End Class

' Handles selection events on the compare-files form: three select-all check boxes each pass one
' checked list to GlobalVariable1.SelectAll or UnSelectAll, and the group-by combo box keeps its
' chosen field out of the primary and secondary field lists. The two prev fields carry the field
' hidden by the last grouping so that the next choice can restore it.
Imports Wincer_Wdgts
Imports System.Management
Imports Microsoft.Win32.TaskScheduler
Partial Public Class Frm_CompareFiles
    Inherits System.Windows.Forms.Form

    Private Sub Chk_MulSelectAllSec_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_MulSelectAllSec.CheckedChanged
        If Chk_MulSelectAllSec.Checked = True Then
            Call GlobalVariable1.SelectAll(Mul_Chlb_SecFld)
        ElseIf Chk_MulSelectAllSec.Checked = False Then
            Call GlobalVariable1.UnSelectAll(Mul_Chlb_SecFld)
        End If
    End Sub

    Private Sub Chk_SelectAllPrimaryFlds_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAllPrimaryFlds.CheckedChanged
        If Chk_SelectAllPrimaryFlds.Checked = True Then
            Call GlobalVariable1.SelectAll(Chk_PrimaryShtFlds)
        ElseIf Chk_SelectAllPrimaryFlds.Checked = False Then
            Call GlobalVariable1.UnSelectAll(Chk_PrimaryShtFlds)
        End If
    End Sub

    Private Sub Chk_SelectAllSecondaryFlds_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAllSecondaryFlds.CheckedChanged
        If Chk_SelectAllSecondaryFlds.Checked = True Then
            Call GlobalVariable1.SelectAll(Chk_SecondaryShtFlds)
        ElseIf Chk_SelectAllSecondaryFlds.Checked = False Then
            Call GlobalVariable1.UnSelectAll(Chk_SecondaryShtFlds)
        End If
    End Sub

    ''' <summary>
    ''' Holds Nothing when the chosen name was absent from the list, so nothing is restored on the
    ''' next change.
    ''' </summary>
    Private prevGroupByPrimary As String = Nothing
    Private prevGroupBySecondary As String = Nothing

    Private Sub CboGroupBy_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CboGroupBy.SelectedIndexChanged
        Dim groupbyitem As String = Nothing
        groupbyitem = CboGroupBy.SelectedItem.ToString
        ' Removes the first item equal to the group-by name, and ignores a name that is not in the
        ' list. The field removed for the previous grouping is put back first.
        If prevGroupByPrimary IsNot Nothing AndAlso Not Chk_PrimaryShtFlds.Items.Contains(prevGroupByPrimary) Then Chk_PrimaryShtFlds.Items.Add(prevGroupByPrimary)
        ' Recorded before removal. For example, choosing "Date" while the list holds it stores
        ' "Date"; choosing a name not in the list stores Nothing.
        prevGroupByPrimary = If(Chk_PrimaryShtFlds.Items.Contains(groupbyitem), groupbyitem, Nothing)
        Chk_PrimaryShtFlds.Items.Remove(groupbyitem)
        ' Any exception in the secondary steps is swallowed, and the primary list changes already
        ' made stay.
        Try
            ' Restoring needs the name in SecLstFld, so a field from the primary list alone never
            ' enters the secondary list. Add appends at the end, not at the old position.
            If prevGroupBySecondary IsNot Nothing AndAlso SecLstFld.Contains(prevGroupBySecondary) AndAlso Not Chk_SecondaryShtFlds.Items.Contains(prevGroupBySecondary) Then Chk_SecondaryShtFlds.Items.Add(prevGroupBySecondary)
            prevGroupBySecondary = If(Chk_SecondaryShtFlds.Items.Contains(groupbyitem), groupbyitem, Nothing)
            Chk_SecondaryShtFlds.Items.Remove(groupbyitem)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cboSecondarySheet_KeyDown(sender As Object, e As KeyEventArgs) Handles cboSecondarySheet.KeyDown
        ' Any key press in the secondary sheet combo closes its drop-down list.
        cboSecondarySheet.DroppedDown = False
    End Sub
End Class

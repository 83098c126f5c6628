' Fills the comparison and transposition pickers when the form loads, taking fields from
' gCFOrderFields in that order. The row-wise base combo and the compare checklist get fields that
' are also in gCFAllFields. The group-by combo gets those in gCFStr, and the numeric checklist and
' transpose combo get those in gCFNum. Each combo starts with a placeholder item, which is
' selected. Check boxes then tick or clear a whole checklist through SelectAll and UnSelectAll,
' and one check box switches the group-by combo on or off.
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Core
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports WINCER_GRD
Imports System.Linq
Partial Public Class Frm_ColumnarDetails
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each list is filled in its own Try block that swallows errors, so a failure in one still
    ''' lets the later lists load, though the failed list may be left partly filled.
    ''' </summary>
    Private Sub Frm_ColumnarDetails_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        QuickTip = "Columnar Details"
        Try
            Cbo_SelectColumn4RowWise.Items.Clear()
            Chlb_SelectColumns2Compare.Items.Clear()
            Cbo_SelectColumn4RowWise.Items.Add("--Please select base column--")
            ' Because the placeholder comes first, a field at checklist index 0 sits at combo
            ' index 1.
            For i As Integer = 0 To gCFOrderFields.Count - 1
                If gCFAllFields.Contains(gCFOrderFields(i).ToString()) Then
                    Cbo_SelectColumn4RowWise.Items.Add(gCFOrderFields(i))
                    Chlb_SelectColumns2Compare.Items.Add(gCFOrderFields(i))
                End If
            Next
            ' Index 0 is the placeholder, so no real column counts as chosen until the user picks
            ' one.
            Cbo_SelectColumn4RowWise.SelectedIndex = 0
        Catch ex As Exception
        End Try
        'Cbo_GroupBy
        Try
            Cbo_GroupBy.Items.Clear()
            Cbo_GroupBy.Items.Add("--Please Select Group By Column--")
            For i As Integer = 0 To gCFOrderFields.Count - 1
                If gCFStr.Contains(gCFOrderFields(i).ToString()) Then
                    Cbo_GroupBy.Items.Add(gCFOrderFields(i))

                End If
            Next
            Cbo_GroupBy.SelectedIndex = 0
        Catch ex As Exception
        End Try

        'Cbo_BaseColumnToTranspose
        Try
            Chlb_SelectNumericFlds.Items.Clear()
            Cbo_BaseColumnToTranspose.Items.Clear()
            Cbo_BaseColumnToTranspose.Items.Add("--Please select base column to transpose--")
            For i As Integer = 0 To gCFOrderFields.Count - 1
                ' The same field goes to both numeric lists, with the combo again offset by one
                ' for its placeholder.
                If gCFNum.Contains(gCFOrderFields(i).ToString()) Then
                    Chlb_SelectNumericFlds.Items.Add(gCFOrderFields(i))
                    Cbo_BaseColumnToTranspose.Items.Add(gCFOrderFields(i))
                End If
            Next
            Cbo_BaseColumnToTranspose.SelectedIndex = 0
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Chk_SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll.CheckedChanged
        If Chk_SelectAll.Checked Then
            SelectAll(Chlb_SelectColumns2Compare)
        Else
            UnSelectAll(Chlb_SelectColumns2Compare)
        End If
    End Sub

    Private Sub Chk_SelectAll4NumericFld_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_SelectAll4NumericFld.CheckedChanged
        If Chk_SelectAll4NumericFld.Checked Then
            SelectAll(Chlb_SelectNumericFlds)
        Else
            UnSelectAll(Chlb_SelectNumericFlds)
        End If
    End Sub

    Private Sub Chk_GroupBy_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_GroupBy.CheckedChanged
        If Chk_GroupBy.Checked Then

            Cbo_GroupBy.Enabled = True
        ElseIf Not (Chk_GroupBy.Checked) Then
            Cbo_GroupBy.Enabled = False
        End If
    End Sub
End Class

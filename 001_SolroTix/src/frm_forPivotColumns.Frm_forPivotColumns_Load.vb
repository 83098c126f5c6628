' When the form loads, it fills three drop-downs from the shared ordered field list and then sets
' default condition values. The base list offers fields that are also in gCFStr, the pivot list
' offers every field, and the transpose list offers fields that are also in gCFNum. Any exception
' ends loading silently.
Imports System.Math
Imports System.Data.OleDb
Partial Public Class Frm_forPivotColumns
    Inherits System.Windows.Forms.Form

#Region "FormLoad"
    Private Sub Frm_forPivotColumns_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If eCAAT_BI_SelectState = True Then
            QuickTip = "for Pivot Column"
        Else
            QuickTip = "for Pivot Column"
        End If
        Try
            Try
                cb_BaseColumn.Items.Clear()
                Cbo_PivotColum.Items.Clear()
                cb_TransposeColumn.Items.Clear()
                ' Each prompt sits at index 0, so setting SelectedIndex to 0 below shows the
                ' prompt instead of a field.
                cb_BaseColumn.Items.Add("--Select Base Column--")


                Cbo_PivotColum.Items.Add("--Select Pivot Column--")

            Catch ex As Exception

            End Try


            For i = 0 To gCFOrderFields.Count - 1
                If gCFStr.Contains(gCFOrderFields(i).ToString) Then
                    cb_BaseColumn.Items.Add(gCFOrderFields(i))
                End If
            Next
            cb_BaseColumn.SelectedIndex = 0

            For j = 0 To gCFOrderFields.Count - 1
                Cbo_PivotColum.Items.Add(gCFOrderFields(j))

            Next
            Cbo_PivotColum.SelectedIndex = 0

            ' The transpose list gets no prompt and no default selection, so it opens with nothing
            ' selected.
            For k = 0 To gCFOrderFields.Count - 1

                If gCFNum.Contains(gCFOrderFields(k).ToString) Then
                    cb_TransposeColumn.Items.Add(gCFOrderFields(k))
                End If

            Next

            txt_TrendCondtion.Text = 1

            txt_Resultcondition.Text = 25

        Catch ex As Exception

        End Try

    End Sub
#End Region

End Class

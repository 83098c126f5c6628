' Binds a shared DataTable to the grid on load, then replaces the default painting of the third
' column with a gradient drawn from that cell's integer value.
Option Strict On

Imports System
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Public Class Frm_Multithreads_Progress_Status
    Const _ciTarget As Integer = 70

    Private Sub Frm_Multithreads_Progress_Status_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.dgv_Multithreads.DataSource = GlobalVariable1.Multithreaded_Datatable
    End Sub

    Private Sub DataGridView1_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dgv_Multithreads.CellPainting
        ' Header cells report index -1, so they keep default painting.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim _value As Integer
            If e.ColumnIndex = 2 Then ' dataPropertyName = "status"
                ' Setting Handled stops the grid's own drawing of this cell.
                e.Handled = True
                Dim _color As Color = Color.LightBlue
                _value = 0
                ' A missing or non-numeric value throws here and leaves the value at 0.
                Try
                    _value = CInt(Me.dgv_Multithreads.Rows(e.RowIndex).Cells(2).Value.ToString)
                Catch ex As Exception
                End Try

                Bar.PintaDegradado(_color, e, _value)
            End If
        End If
    End Sub

End Class

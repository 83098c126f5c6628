Option Compare Text
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports Excel = Microsoft.Office.Interop.Excel
Imports ExcelLibrary
Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView8_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView8.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try

        Try
            Dim Str As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1

                Str = Str + "[" + gRESelFld_ToDis(i).ToString + "],"
            Next
            Str = Str.TrimEnd(",")
            CelValue = DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(1).Value
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf Svr_sCAAT_Active = False Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " + Str + "  From [" + tabname + "] where   " + gReGroupBy + " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " + Str + "  From [" + tabname + "] where   " + gReGroupBy + " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = True And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " + Str + "  From [" + tabname + "] where   " + gReGroupBy + " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " )  " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " + Str + "  From [" + tabname + "] where   " + gReGroupBy + " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "  Order By " & gReFirstFld & ""

                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DataGridView9_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView9.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try

        Try
            Dim Str As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1

                Str = Str + "[" + gRESelFld_ToDis(i).ToString + "],"
            Next
            Str = Str.TrimEnd(",")
            CelValue = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(1).Value
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf Svr_sCAAT_Active = False Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " + Str + "  From [" + tabname + "] where   " + gReGroupBy + " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " + Str + "  From [" + tabname + "] where   " + gReGroupBy + " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = True And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " + Str + "  From [" + tabname + "] where   " + gReGroupBy + " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " )  " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " + Str + "  From [" + tabname + "] where   " + gReGroupBy + " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "  Order By " & gReFirstFld & ""
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DataGridView10_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView10.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then Exit Sub
        Catch ex As Exception
        End Try

        Try
            Dim Str As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                Str = Str + "[" + gRESelFld_ToDis(i).ToString + "],"
            Next
            Str = Str.TrimEnd(",")
            CelValue = DataGridView10.Rows(DataGridView10.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView10.Rows(DataGridView10.CurrentCell.RowIndex).Cells(1).Value
            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            ElseIf Svr_sCAAT_Active = False Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " + Str + "  From [" + tabname + "] where   " + gReGroupBy + " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = True Then
                    QryStr = "Select " + Str + "  From [" + tabname + "] where   " + gReGroupBy + " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = True And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " + Str + "  From [" + tabname + "] where   " + gReGroupBy + " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " )  " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " + Str + "  From [" + tabname + "] where   " + gReGroupBy + " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " + Replace(gReActualcond, "WHERE", " and ", 1, 1) + "  Order By " & gReFirstFld & ""

                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Function SqlNumberLiteral(ByVal value As Object) As String
        If IsNumeric(value) Then Return value & ""
        Return "'" & Replace(value & "", "'", "''") & "'"
    End Function

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If TabControl1.SelectedTab.Name = "Chart" Then
                If Ds.Tables(0).Columns.Count >= 2 Then
                    Btn_Excel_Chart.Visible = True
                    ChartInitialize()
                    ModifyChartView()
                Else
                    MessageBox.Show("", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                UpDateMyStatus()
                Btn_Excel_Chart.Visible = False
            End If
            If TabControl1.SelectedTab.Name = "TabPage1" Then
                Btn_Extract.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class

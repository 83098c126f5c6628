Option Compare Text

Partial Public Class Frm_DateAnalysisResult
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView2_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try


            Dim gstrSearchFileds As String = Nothing
            For ik = 0 To gRESelFld_ToDis.Count - 1
                gstrSearchFileds &= "[" & gRESelFld_ToDis(ik).ToString & "],"
            Next
            gstrSearchFileds = gstrSearchFileds.TrimEnd(CChar(","))

            CelValue = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value

            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Svr_sCAAT_Active = False Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & gstrSearchFileds & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & gstrSearchFileds & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & gstrSearchFileds & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & gstrSearchFileds & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If
            End If

            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub DataGridView3_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView3.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try


            Dim gstrSearchFileds As String = Nothing
            For ik = 0 To gRESelFld_ToDis.Count - 1
                gstrSearchFileds &= "[" & gRESelFld_ToDis(ik).ToString & "],"
            Next
            gstrSearchFileds = gstrSearchFileds.TrimEnd(CChar(","))

            CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value

            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Svr_sCAAT_Active = False Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & gstrSearchFileds & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & gstrSearchFileds & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & gstrSearchFileds & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & gstrSearchFileds & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If

            End If

            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub DataGridView4_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView4.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        Try
            If gRePeriodType = "Details" Then
                Exit Sub
            End If
        Catch ex As Exception

        End Try
        Try


            Dim gstrSearchFileds As String = Nothing
            For ik = 0 To gRESelFld_ToDis.Count - 1
                gstrSearchFileds &= "[" & gRESelFld_ToDis(ik).ToString & "],"
            Next
            gstrSearchFileds = gstrSearchFileds.TrimEnd(CChar(","))

            CelValue = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView4.Rows(DataGridView4.CurrentCell.RowIndex).Cells(1).Value

            If gReGroupBy = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Svr_sCAAT_Active = False Then
                If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & gstrSearchFileds & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                    QryStr = "Select " & gstrSearchFileds & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "')  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                    QryStr = "Select " & gstrSearchFileds & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                Else
                    QryStr = "Select " & gstrSearchFileds & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & Replace(CelValue & "", "'", "''") & "' and " & gReFirstFld & " = cdate('" & Replace(CelValue1 & "", "'", "''") & "' )  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                End If

            End If

            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


End Class

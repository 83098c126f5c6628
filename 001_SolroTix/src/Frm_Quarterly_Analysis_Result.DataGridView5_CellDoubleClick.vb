Option Compare Text

Partial Public Class Frm_Quarterly_Analysis_Result
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView5_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView5.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub

        Try
            Dim FldName As String = Nothing
            Dim gDGVcurrentValue As String

            For I As Integer = 0 To gRESelFld_ToDis.Count - 1
                FldName = FldName & "[" & gRESelFld_ToDis(I).ToString() & "]" & ","
            Next
            FldName = FldName.TrimEnd(",")

            CelValue = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = Nothing
            CelValue1 = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(1).Value

            'Add New code to dispaly the GroupBy Part of Final WHERE and respective Date for refer in Drill down Code .....19/8/2020
            gDGVcurrentValue = DataGridView5.Rows(DataGridView5.CurrentCell.RowIndex).Cells(DataGridView5.Columns.Count - 1).Value & ""

            AddGroupByClauseForDrillDown(DataGridView5, DataGridView5.CurrentCell.RowIndex)

            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1)

            If (gReGroupBy = vbNullString) Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            QryStr = Nothing
            If Server_Connection.Svr_sCAAT_Active = False Then
                If gDGVcurrentValue = "Q1" Then
                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) and  " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q1' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & SqlLiteralText(CelValue1) & "') and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q1' " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & SqlLiteralText(CelValue) & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " ) and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q1' " & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & SqlLiteralText(CelValue) & "' and " & gReFirstFld & " = cdate('" & SqlLiteralText(CelValue1) & "' ) and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q1' " & "   " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    End If

                ElseIf gDGVcurrentValue = "Q2" Then
                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q2' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & SqlLiteralText(CelValue1) & "')  and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q2' " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & SqlLiteralText(CelValue) & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " )  and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q2' " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & SqlLiteralText(CelValue) & "' and " & gReFirstFld & " = cdate('" & SqlLiteralText(CelValue1) & "' )  and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q2' " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    End If

                ElseIf gDGVcurrentValue = "Q3" Then
                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q3' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & SqlLiteralText(CelValue1) & "')  and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q3' " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & SqlLiteralText(CelValue) & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " )  and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q3' " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & SqlLiteralText(CelValue) & "' and " & gReFirstFld & " = cdate('" & SqlLiteralText(CelValue1) & "' )  and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q3' " & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    End If

                ElseIf gDGVcurrentValue = "Q4" Then
                    If gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate(" & NumericLiteral(CelValue1) & " ) and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q4'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) = False And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) Then
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = " & NumericLiteral(CelValue) & " and " & gReFirstFld & " = cdate('" & SqlLiteralText(CelValue1) & "') " & " and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q4'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld.Replace("[", "").Replace("]", "")) And gCFNum.Contains(gReGroupBy.Replace("[", "").Replace("]", "")) = False Then
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & SqlLiteralText(CelValue) & "' and " & gReFirstFld & " = cdate( " & NumericLiteral(CelValue1) & " ) " & " and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q4'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & FldName & "  From [" & tabname & "] where   " & gReGroupBy & " = '" & SqlLiteralText(CelValue) & "' and " & gReFirstFld & " = cdate('" & SqlLiteralText(CelValue1) & "' )  and " & "('Q'+format(dateadd('q', 0," & gReFirstFld & "),'q'))='Q4'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    End If

                End If
            End If
            If QryStr = Nothing Then
                MessageBox.Show("No records available to drill down", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Shared Function SqlLiteralText(value As Object) As String
        Return ("" & value).Replace("'", "''")
    End Function

End Class

Option Compare Text

Partial Public Class Frm_Analysis_Pattern_Result
    Inherits System.Windows.Forms.Form

    Private Sub AddGroupByClauseForDrillDown(Grp_DataGridView1 As DataGridView, selRowNum As Integer)
        Dim strGroupBy As String = Nothing
        Dim subString1 As String

        gDGVcurrentValueGroupBy = Nothing
        Dim DGVcurrentCellValue As Object = Nothing

        Try
            gReGroupBy = gReGroupBy.TrimEnd(","c)
        Catch
        End Try
        If gReGroupBy = Nothing Then Exit Sub

        gDGVcurrentValueGroupBy = "WHERE "

        Dim GroupByStrArray() As String
        subString1 = gReGroupBy.ToString.Replace("[", "")
        subString1 = subString1.Replace("]", "")
        GroupByStrArray = subString1.Split(",")

        Dim orgGroupByStrArray() As String
        orgGroupByStrArray = gReGroupBy.Split(",")

        Dim loopCount As Integer = 0
        For loopCount = 0 To orgGroupByStrArray.Count - 1
            strGroupBy = Nothing
            Try

                DGVcurrentCellValue = Grp_DataGridView1.Rows(selRowNum).Cells(GroupByStrArray.GetValue(loopCount).ToString).Value

            Catch ex As Exception
            End Try
            If IsCharacterField(orgGroupByStrArray.GetValue(loopCount).ToString) Then
                If Svr_sCAAT_Active = False Then
                    If IsDBNull(DGVcurrentCellValue) Then
                        strGroupBy = strGroupBy & "LCase(" & orgGroupByStrArray.GetValue(loopCount).ToString & ") IS NULL"
                    Else
                        strGroupBy = strGroupBy & "LCase(" & orgGroupByStrArray.GetValue(loopCount).ToString & ") ='" & Replace(LCase(DGVcurrentCellValue), "'", "''") & "',"
                    End If
                End If
            ElseIf isDateField(orgGroupByStrArray.GetValue(loopCount).ToString) Then
                If IsDBNull(DGVcurrentCellValue) Then
                    strGroupBy = strGroupBy & LCase(orgGroupByStrArray.GetValue(loopCount).ToString) & " IS NULL"
                Else
                    If Svr_sCAAT_Active = False Then
                        strGroupBy = strGroupBy & orgGroupByStrArray.GetValue(loopCount).ToString & " = CDATE('" & Format(DGVcurrentCellValue, "dd MMM yyyy") & "'),"
                    End If
                End If

            ElseIf isNumericField(orgGroupByStrArray.GetValue(loopCount).ToString) Then
                If IsDBNull(DGVcurrentCellValue) Then
                    strGroupBy = strGroupBy & orgGroupByStrArray.GetValue(loopCount).ToString & " IS NULL"
                Else
                    strGroupBy = strGroupBy & orgGroupByStrArray.GetValue(loopCount).ToString & "=" & Convert.ToString(DGVcurrentCellValue, System.Globalization.CultureInfo.InvariantCulture) & ","
                End If
            End If
            Try
                strGroupBy = strGroupBy.TrimEnd(","c)
                strGroupBy = strGroupBy & " and "
                gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy & strGroupBy
            Catch
            End Try
        Next
        gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" "c)
        gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d"c)
        gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n"c)
        gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a"c)

    End Sub

End Class

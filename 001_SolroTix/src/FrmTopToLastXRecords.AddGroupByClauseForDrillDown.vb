' Builds a SQL WHERE clause that filters on the values of one selected grid row. It uses the
' comma-separated column list in gReGroupBy, falling back to gReMinVal when that is empty. Each
' column's cell value becomes an equality or IS NULL test, and the tests are joined with "and".
' The clause is stored in the shared gDGVcurrentValueGroupBy, which is reset to Nothing first and
' stays Nothing when there are no columns.
Option Compare Text

Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class FrmTopToLastXRecords
    Inherits Form

    Private Sub AddGroupByClauseForDrillDown(ByVal selRowNum As Integer, ByVal DataGridView1 As DataGridView)

        Dim TempCriteria As String = Nothing

        gDGVcurrentValueGroupBy = Nothing

        Try
            If gReGroupBy = vbNullString Then gReGroupBy = gReMinVal
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch ex As Exception
        End Try

        If gReGroupBy <> vbNullString Then

            gDGVcurrentValueGroupBy = "Where "

            Dim GroupByConditionCols As String
            Dim GroupByConditionVals As String

            ' The unbracketed copy supplies grid cell names, while MyStringArray keeps the
            ' brackets for SQL: "[Dept],[Year]" gives cells "Dept" and "Year" and terms "[Dept]"
            ' and "[Year]".
            GroupByConditionVals = gReGroupBy.ToString.Replace("[", "")
            GroupByConditionVals = GroupByConditionVals.Replace("]", "")

            Dim GroupByConditionValsSplit() As String = GroupByConditionVals.Split(",")

            Dim MyStringArray() As String = gReGroupBy.Split(",")
            Dim LengthOfArray As Integer = MyStringArray.Count - 1

            For x = 0 To LengthOfArray

                TempCriteria = Nothing

                CntValue = DataGridView1.Rows(selRowNum).Cells(Trim(GroupByConditionValsSplit.GetValue(x))).Value

                ' When Svr_sCAAT_Active is True, character columns and non-null date columns add
                ' nothing, so TempCriteria stays Nothing for them.
                If IsCharacterField(MyStringArray.GetValue(x)) Then
                    If Svr_sCAAT_Active = False Then
                        If IsDBNull(CntValue) Then
                            TempCriteria += "LCASE(" & MyStringArray.GetValue(x) & ") IS NULL"
                        Else
                            ' Single quotes in the value are doubled so they stay inside the SQL
                            ' string literal.
                            TempCriteria += "LCASE(" & MyStringArray.GetValue(x) & ")='" & Replace(CStr(CntValue), "'", "''") & "',"
                        End If
                    End If

                ElseIf isDateField(MyStringArray.GetValue(x)) Then
                    If IsDBNull(CntValue) Then
                        TempCriteria += MyStringArray.GetValue(x) & " IS NULL"
                    Else
                        If Svr_sCAAT_Active = False Then
                            TempCriteria += MyStringArray.GetValue(x) & " = format('" & Replace(CStr(CntValue), "'", "''") & "','mm/dd/yyyy'),"
                        End If
                    End If
                ElseIf isNumericField(MyStringArray.GetValue(x)) Then
                    If IsDBNull(CntValue) Then
                        TempCriteria += MyStringArray.GetValue(x) & " IS NULL"
                    Else
                        TempCriteria += MyStringArray.GetValue(x) & "=" & CntValue & ","
                    End If
                End If

                ' A column that added nothing leaves TempCriteria as Nothing, so TrimEnd throws
                ' and the catch skips that column without appending " and ".
                Try
                    TempCriteria = TempCriteria.TrimEnd(",")
                    TempCriteria += " and "
                    gDGVcurrentValueGroupBy += TempCriteria
                Catch ex As Exception
                End Try

            Next

            ' Strips the last " and " character by character: "Where [Year]=2020 and " becomes
            ' "Where [Year]=2020".
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")

        End If

    End Sub

End Class

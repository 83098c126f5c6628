Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

#Region "Chart Variable"
#End Region 'Chart Variable

    Private Sub Cbo_LoadTab_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_LoadTab.SelectedIndexChanged
        Try
            If Cbo_LoadTab.SelectedItem.ToString = "--None--" Then
                DisableCtrls()
                Chart1.Visible = False
                Chart2.Visible = False
                Chart3.Visible = False
                Chart4.Visible = False
                Chart5.Visible = False
                Chart6.Visible = False
                Exit Sub
            End If

            ChartInitialize()
            ModifyChartView()
        Catch ex As System.Exception
            Exit Sub
        End Try

    End Sub

#Region "Chart Change_value"

    Private Sub AddGroupByClauseForDrillDown(ByVal Grp_DataGridView1 As DataGridView, ByVal selRowNum As Integer)
        Dim WhereClause As String = Nothing
        gDGVcurrentValueGroupBy = Nothing
        Dim temp As Object = Nothing
        Try
            gReGroupBy = gReGroupBy.TrimEnd(CType(",", Char))
        Catch ex As System.Exception
        End Try
        If gReGroupBy <> Nothing Then

            gDGVcurrentValueGroupBy = "WHERE "
            Dim fldName_1 As String
            Dim strR As String = gReGroupBy.ToString.Replace("[", "")
            strR = strR.Replace("]", "")
            Dim strRArr() As String = strR.Split(","c) 'split the string to array with remove the comma
            Dim strArr() As String = gReGroupBy.Split(","c) 'split the string to array with remove the comma
            For i = 0 To strArr.Count - 1    'first field index = 0
                fldName_1 = Nothing
                Try
                    temp = Grp_DataGridView1.Rows(selRowNum).Cells(strRArr.GetValue(i).ToString()).Value
                Catch ex As System.Exception
                    Throw
                End Try

                If GlobalVariable1.IsCharacterField(strArr.GetValue(i).ToString()) Then  'for character field

                    If Server_Connection.Svr_sCAAT_Active = False Then
                        If IsDBNull(temp) Then
                            fldName_1 = fldName_1 & "LCase(" & strArr.GetValue(i).ToString & ") IS NULL"
                        Else
                            fldName_1 = fldName_1 & "LCase(" & strArr.GetValue(i).ToString & ") ='" & Replace(CStr(LCase(temp)), "'", "''") & "',"
                        End If
                    End If

                ElseIf GlobalVariable1.isDateField(strArr.GetValue(i).ToString()) Then  'Added on 19 FEB 2013 for Date Field
                    If IsDBNull(temp) Then
                        fldName_1 = fldName_1 & LCase(strArr.GetValue(i).ToString) & " IS NULL"
                    Else
                        If Server_Connection.Svr_sCAAT_Active = False Then
                            fldName_1 = fldName_1 & strArr.GetValue(i).ToString & " = CDATE('" & Format(temp, "dd MMM yyyy") & "'),"
                        End If
                    End If
                ElseIf GlobalVariable1.isNumericField(strArr.GetValue(i).ToString()) Then  'numerig money big int
                    If IsDBNull(temp) Then
                        fldName_1 = fldName_1 & strArr.GetValue(i).ToString & " IS NULL"
                    Else
                        fldName_1 = fldName_1 & strArr.GetValue(i).ToString & "=" & Convert.ToString(temp, System.Globalization.CultureInfo.InvariantCulture) & ","

                    End If
                End If

                Try
                    fldName_1 = fldName_1.TrimEnd(CType(",", Char))
                    fldName_1 = fldName_1 & " and "
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy & fldName_1

                Catch ex As System.Exception

                End Try

            Next
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(CType(" ", Char))
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(CType("d", Char))
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(CType("n", Char))
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(CType("a", Char))

        End If

    End Sub

#End Region 'Chart Change_value

End Class

' Builds a filter clause in gDGVcurrentValueGroupBy that matches the selected grid row on every
' field named in gReGroupBy. Field names are split from gReGroupBy. Each field contributes one
' equality or IS NULL term, chosen by IsCharacterField, isDateField or isNumericField. The terms
' are joined with " and " and the last joiner is trimmed off at the end.
Option Compare Text

Imports System.Drawing.Font

Imports WINCER_Tab.CustomTabControl
Imports WINCER_Tab.CustomTabControl.TabControlEventArgs

Imports IWshRuntimeLibrary

Imports DevExpress
Imports DevExpress.Utils.Layout

Imports Microsoft.Office.Interop
Imports System.Math

Imports Microsoft.Office.Interop.Word
Imports Microsoft.Office.Interop.PowerPoint


Imports Microsoft.Win32.TaskScheduler

Partial Public Class Frm_ClusterAnalysisResult
    Inherits System.Windows.Forms.Form

#Region "Drill Down"

    Private Sub AddGroupByClauseForDrillDown(ByVal Grp_DataGridView1 As DataGridView, selRowNum As Integer)
        Dim currentValueGroupBY As String = Nothing
        gDGVcurrentValueGroupBy = Nothing
        Dim drilldownval As Object = Nothing

        Try
            ' If gReGroupBy is Nothing, TrimEnd throws and the empty Catch lets the check below
            ' exit.
            gReGroupBy = gReGroupBy.TrimEnd(","c)
        Catch
        End Try

        ' Under VB string comparison, an empty gReGroupBy also equals Nothing, so it exits too.
        If gReGroupBy = Nothing Then Exit Sub

        gDGVcurrentValueGroupBy = "WHERE "
        Dim groupfieldname() As String
        Dim groupfieldstr As String
        ' The bracket-free names index grid cells, while splitgroupby keeps the brackets for the
        ' clause text; "[Region],[Year]" looks up cells Region and Year.
        groupfieldstr = gReGroupBy.ToString.Replace("[", "")
        groupfieldstr = groupfieldstr.Replace("]", "")
        groupfieldname = groupfieldstr.Split(","c)
        Dim splitgroupby = gReGroupBy.Split(","c)
        For m = 0 To splitgroupby.Count - 1
            currentValueGroupBY = Nothing
            Try
                drilldownval = Grp_DataGridView1.Rows.Item(selRowNum).Cells(groupfieldname.GetValue(m).ToString).Value
            Catch ex As Exception
            End Try

            If IsCharacterField(splitgroupby.GetValue(m).ToString) = True Then
                If Svr_sCAAT_Active = False Then
                    If IsDBNull(drilldownval) Then
                        currentValueGroupBY = currentValueGroupBY & "LCase(" & splitgroupby.GetValue(m).ToString & ")" & " IS " & "NULL"
                    Else
                        ' The text is lower-cased and its quotes doubled, so O'Brien gives
                        ' LCase([Name]) ='o''brien',.
                        currentValueGroupBY = currentValueGroupBY & "LCase(" & splitgroupby.GetValue(m).ToString & ")" & " =" & "'" & Replace(LCase(drilldownval), "'", "''") & "',"
                    End If
                End If

            ElseIf isDateField(splitgroupby.GetValue(m).ToString) = True Then
                If IsDBNull(drilldownval) Then
                    currentValueGroupBY = currentValueGroupBY & LCase(splitgroupby.GetValue(m).ToString) & " IS " & "NULL"
                Else
                    If Svr_sCAAT_Active = False Then
                        currentValueGroupBY = currentValueGroupBY & splitgroupby.GetValue(m).ToString & " = " & "CDATE(" & "'" & Format(drilldownval, "dd MMM yyyy") & "'" & "),"
                    End If
                End If
            ElseIf isNumericField(splitgroupby.GetValue(m).ToString) = True Then
                If IsDBNull(drilldownval) Then
                    currentValueGroupBY = currentValueGroupBY & splitgroupby.GetValue(m).ToString & " IS " & "NULL"
                Else
                    currentValueGroupBY = currentValueGroupBY & splitgroupby.GetValue(m).ToString & "=" & drilldownval & ","
                End If

            End If
            ' If no branch appended anything, currentValueGroupBY is still Nothing, TrimEnd
            ' throws, and Continue For leaves that field out of the clause.
            Try
                currentValueGroupBY = currentValueGroupBY.TrimEnd(","c)
                currentValueGroupBY = currentValueGroupBY & " and "

                gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy & currentValueGroupBY
            Catch ex As Exception
                Continue For
            End Try

        Next
        ' These trims strip the final " and": "WHERE [Year]=2020 and " becomes "WHERE [Year]=2020
        ' " with a trailing space. If every field was skipped, only "WHERE" remains.
        gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" "c)
        gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d"c)
        gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n"c)
        gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a"c)
    End Sub
#End Region

End Class

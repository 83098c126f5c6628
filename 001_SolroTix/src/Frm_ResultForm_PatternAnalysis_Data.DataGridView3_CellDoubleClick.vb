' Builds and runs a drill-down query when a row of DataGridView3 is double-clicked, using the
' first two cells of the current row as filter values. In "Details" mode, both cell values are
' matched directly, and each is written as a number or a quoted string depending on whether its
' field is listed in gCFNum. In "Summary" mode, the first cell's quartile label selects a band of
' the secondary field inside the primary field's Q2–Q3 range. SqlText and SqlNumber format the
' cell values as literals, and the finished QryStr is handed to DrillDownResult. Option Compare
' Text makes string comparisons such as CelValue = "Q 3.1" case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Windows.Forms.DataVisualization.Charting
Imports Connection = System.Data.OleDb.OleDbConnection
Imports DataTable = System.Data.DataTable
Imports WINCER_PF

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView3_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)

        Try
            Dim NewStr As String = Nothing
            ' Builds the bracketed column list, so fields A and B give "[A],[B],". An empty list
            ' leaves NewStr as Nothing, so TrimEnd throws, the Catch swallows it, and no
            ' drill-down runs.
            For i = 0 To gRESelFld_ToDis.Count - 1
                NewStr = NewStr & "[" & gRESelFld_ToDis(i).ToString & "]" & ","
            Next
            NewStr = NewStr.TrimEnd(",")


            ' Reads the row from CurrentCell rather than e.RowIndex. Cell 0 filters gReIncrVal in
            ' Details mode and holds the quartile label in Summary mode; cell 1 filters
            ' gReFirstFld in Details mode and gReIncrVal in Summary mode.
            CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value

            ' When Svr_sCAAT_Active is True, or the mode or label matches no branch, QryStr keeps
            ' whatever value it already had and is still passed to DrillDownResult.
            If Svr_sCAAT_Active = False Then
                If gCFPatternOptions = "Details" Then
                    ' The four branches cover the numeric and text combinations of the two fields,
                    ' so only gCFNum members are written unquoted.
                    If gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = True Then
                        ' Replace with start 1 and count 1 turns only the first "WHERE" of
                        ' gReActualcond into " and ", which appends the saved condition to this
                        ' WHERE clause.
                        QryStr = "Select " & NewStr & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & SqlNumber(CelValue) & " and [" & gReFirstFld & "] = " & SqlNumber(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReIncrVal) = True Then
                        QryStr = "Select " & NewStr & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & SqlNumber(CelValue) & " and [" & gReFirstFld & "] = '" & SqlText(CelValue1) & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = False Then
                        QryStr = "Select " & NewStr & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & SqlText(CelValue) & "' and [" & gReFirstFld & "] = " & SqlNumber(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & NewStr & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & SqlText(CelValue) & "' and [" & gReFirstFld & "] = '" & SqlText(CelValue1) & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    End If

                ElseIf gCFPatternOptions = "Summary" Then
                    ' All four labels share the primary band from Pri_Q2_Value up to, but not
                    ' including, Pri_Q3_Value; the labels differ only in their secondary-field
                    ' band.
                    If CelValue = "Q 3.1" Then
                        QryStr = "Select " & NewStr & ", 'Q 3.1' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q2_Value & " And " & gReFirstFld & " < " & Pri_Q3_Value & " And ( " & gReSecFld & " >= " & gReMinVal1 & " And " & gReSecFld & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = '" & SqlText(CelValue1) & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & NewStr & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 3.2" Then
                        QryStr = "Select " & NewStr & ", 'Q 3.2' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q2_Value & " And " & gReFirstFld & " < " & Pri_Q3_Value & " And ( " & gReSecFld & " >= " & Sec_Q1_Value & " And " & gReSecFld & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = '" & SqlText(CelValue1) & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & NewStr & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 3.3" Then
                        QryStr = "Select " & NewStr & ", 'Q 3.3' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q2_Value & " And " & gReFirstFld & " < " & Pri_Q3_Value & " And ( " & gReSecFld & " >= " & Sec_Q2_Value & " And " & gReSecFld & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = '" & SqlText(CelValue1) & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & NewStr & " Order By " & gReFirstFld & ""
                    ElseIf CelValue = "Q 3.4" Then
                        ' The last band uses <= so that rows exactly at Sec_Q4_Value are included.
                        QryStr = "Select " & NewStr & ", 'Q 3.4' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q2_Value & " And " & gReFirstFld & " < " & Pri_Q3_Value & " And ( " & gReSecFld & " >= " & Sec_Q3_Value & " And " & gReSecFld & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = '" & SqlText(CelValue1) & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Group By [" & gReIncrVal & "]," & NewStr & " Order By " & gReFirstFld & ""
                    End If
                End If
            End If
            ' Errors from building the query or from DrillDownResult are swallowed without any
            ' message.
            DrillDownResult(QryStr)
        Catch ex As Exception

        End Try


    End Sub

    Private Function SqlText(value As Object) As String
        ' Doubles embedded quotes so the value stays inside its quoted literal, so O'Neil becomes
        ' O''Neil.
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    Private Function SqlNumber(value As Object) As String
        ' Anything IsNumeric rejects, such as "abc", throws a FormatException, which the caller's
        ' Catch absorbs, so no query runs; "12.5" passes through unchanged.
        If Not IsNumeric(value) Then
            Throw New FormatException("Value is not numeric.")
        End If
        Return Convert.ToString(value)
    End Function
End Class

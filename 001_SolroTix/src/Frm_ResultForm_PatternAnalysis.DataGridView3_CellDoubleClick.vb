' Handles a double-click on the pattern-analysis grid by building a drill-down SQL query for the
' clicked row and passing it to DrillDownResult. The row's first two cells supply the filter
' values. AddGroupByClauseForDrillDown supplies the row's grouping conditions in
' gDGVcurrentValueGroupBy, and gReActualcond carries the original filter; both are rewritten from
' WHERE clauses into AND conditions. gCFPatternOptions chooses between a Details query that
' matches the row's exact values and a Summary query for the quartile band named in the first
' cell. Two shared helpers format cell values as quoted text or invariant-culture numbers.
Option Compare Text

Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports Wincer_HtmlTextEditorDemo.HtmlTextWriterClass
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Text

Partial Public Class Frm_ResultForm_PatternAnalysis
    Inherits System.Windows.Forms.Form

#Region "Pattern Analysis(By Q)"

#End Region

#Region "Pattern Analysis Grid DoubleClick"
    Private Sub DataGridView3_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        Try

            ' Str collects the display columns as a bracketed list, e.g. "[A],[B]". If
            ' gRESelFld_ToDis is empty it stays Nothing, TrimEnd then throws, and the Catch shows
            ' the message.
            Dim Str As String = Nothing
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                Str = Str & "[" & gRESelFld_ToDis.Item(i).ToString & "],"
            Next
            Str = Str.TrimEnd(",")
            ' Cell 0 and cell 1 are read from the current cell's row, not from e. In Details mode
            ' cell 0 is compared with gReIncrVal and cell 1 with gReFirstFld.
            CelValue = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView3.Rows(DataGridView3.CurrentCell.RowIndex).Cells(1).Value

            ' Sets gDGVcurrentValueGroupBy for this row, which the line below rewrites into extra
            ' AND conditions.
            AddGroupByClauseForDrillDown(DataGridView3, DataGridView3.CurrentCell.RowIndex)

            'Query For Details Data
            gDGVcurrentValueGroupBy = Replace(LCase(gDGVcurrentValueGroupBy), "where", " and ", 1, 1, CompareMethod.Text)


            ' QryStr is cleared first, so when no branch assigns it, DrillDownResult is not
            ' called.
            QryStr = Nothing
            ' When Svr_sCAAT_Active is True, no branch runs and the double-click does nothing.
            If Svr_sCAAT_Active = False Then
                If gCFPatternOptions = "Details" Then
                    ' A field listed in gCFNum is compared as a number and any other field as
                    ' quoted text. The four branches cover the four combinations for the two
                    ' fields.
                    If gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = True Then
                        QryStr = "Select " & Str & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & SqlNumberLiteral(CelValue) & " and [" & gReFirstFld & "] = " & SqlNumberLiteral(CelValue1) & "   " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReIncrVal) = True Then
                        QryStr = "Select " & Str & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & SqlNumberLiteral(CelValue) & " and [" & gReFirstFld & "] = " & SqlTextLiteral(CelValue1) & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = False Then
                        QryStr = "Select " & Str & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & SqlTextLiteral(CelValue) & " and [" & gReFirstFld & "] = " & SqlNumberLiteral(CelValue1) & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & "  Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & Str & ", 'Q 3.1 to Q 3.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & SqlTextLiteral(CelValue) & " and [" & gReFirstFld & "] = " & SqlTextLiteral(CelValue1) & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Order By " & gReFirstFld & ""

                    End If
                ElseIf gCFPatternOptions = "Summary" Then


                    ' Option Compare Text makes these tests case-insensitive, so "q 3.1" also
                    ' matches. Every band limits gReFirstFld to [Pri_Q2_Value, Pri_Q3_Value) and
                    ' chooses a band of gReSecFld.
                    If CelValue = "Q 3.1" Then
                        ' Q 3.1 takes gReSecFld from gReMinVal1 up to but not including
                        ' Sec_Q1_Value.
                        QryStr = "Select " & Str & ", 'Q 3.1' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q2_Value & " And " & gReFirstFld & " < " & Pri_Q3_Value & " And ( " & gReSecFld & " >= " & gReMinVal1 & " And " & gReSecFld & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = " & SqlTextLiteral(CelValue1) & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & Str & " Order By " & gReFirstFld & ""

                    ElseIf CelValue = "Q 3.2" Then
                        QryStr = "Select " & Str & ", 'Q 3.2' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q2_Value & " And " & gReFirstFld & " < " & Pri_Q3_Value & " And ( " & gReSecFld & " >= " & Sec_Q1_Value & " And " & gReSecFld & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = " & SqlTextLiteral(CelValue1) & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & Str & " Order By " & gReFirstFld & ""

                    ElseIf CelValue = "Q 3.3" Then
                        QryStr = "Select " & Str & ", 'Q 3.3' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q2_Value & " And " & gReFirstFld & " < " & Pri_Q3_Value & " And ( " & gReSecFld & " >= " & Sec_Q2_Value & " And " & gReSecFld & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = " & SqlTextLiteral(CelValue1) & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & Str & " Order By " & gReFirstFld & ""

                    ElseIf CelValue = "Q 3.4" Then
                        ' Only this band uses <= at its top, so rows equal to Sec_Q4_Value fall
                        ' into Q 3.4. The lower bands are half-open so that no value falls into
                        ' two bands.
                        QryStr = "Select " & Str & ", 'Q 3.4' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q2_Value & " And " & gReFirstFld & " < " & Pri_Q3_Value & " And ( " & gReSecFld & " >= " & Sec_Q3_Value & " And " & gReSecFld & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = " & SqlTextLiteral(CelValue1) & "  " & gDGVcurrentValueGroupBy & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " Group By [" & gReIncrVal & "]," & Str & " Order By " & gReFirstFld & ""

                    End If


                End If

            End If
            ' Both an empty string and Nothing skip the call, which covers a Summary cell value
            ' that matches no band.
            If Not String.IsNullOrEmpty(QryStr) Then DrillDownResult(QryStr)
        Catch ex As Exception
            ' Any failure in building or running the query is reported in a message box and is not
            ' rethrown.
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Wraps a value in single quotes and doubles any embedded quote, e.g. O'Brien becomes
    ''' 'O''Brien'. A value of Nothing converts to an empty string, which gives ''.
    ''' </summary>
    Private Shared Function SqlTextLiteral(ByVal value As Object) As String
        Return "'" & Convert.ToString(value).Replace("'", "''") & "'"
    End Function

    ''' <summary>
    ''' Numeric values are written without quotes, e.g. 12.50 becomes 12.50 and abc becomes 'abc'.
    ''' Values that are not numeric fall back to SqlTextLiteral.
    ''' </summary>
    Private Shared Function SqlNumberLiteral(ByVal value As Object) As String
        ' InvariantCulture keeps "." as the decimal separator, so 1234.5 is never written as
        ' 1234,5 on a comma-decimal locale.
        If IsNumeric(value) Then Return Convert.ToDecimal(value).ToString(System.Globalization.CultureInfo.InvariantCulture)
        Return SqlTextLiteral(value)
    End Function
#End Region
End Class

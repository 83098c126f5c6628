' Double-clicking a data row of DataGridView8 opens a drill-down listing the rows of table tabname
' that match that row's grouping values. The handler reads the row's first two cells and builds a
' SELECT over the bracketed fields in gRESelFld_ToDis. Its WHERE clause compares each grouping
' field by the type list (gCFNum, gCFDate, gCFStr) that contains it, then appends the stored
' condition gReActualcond, and the query goes to DrillDownResult. SqlNumber_15 turns numeric cell
' text into invariant-culture literals. Any exception ends the click with a message box. Option
' Compare Text makes this file's string comparisons ignore letter case.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the text as given when it is empty, or the number in the invariant culture when it
    ''' parses as a Double in the current culture. Any other text throws FormatException, which the
    ''' double-click handler's Catch shows, so no drill-down opens.
    ''' </summary>
    Private Shared Function SqlNumber_15(value As Object) As String
        ' Convert.ToString gives an empty string for Nothing and for DBNull, so both pass through
        ' unchanged as "".
        Dim text As String = Convert.ToString(value)
        Dim number As Double
        ' NumberStyles.Float accepts a sign, a decimal point, an exponent and surrounding spaces
        ' but no group separators, so "1,234.5" under en-US fails and reaches the Throw.
        If text = "" OrElse Double.TryParse(text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, number) Then
            ' Round-trip "R" formatting in the invariant culture always uses "." as the decimal
            ' point, e.g. "0,1" read under de-DE becomes "0.1".
            Return If(text = "", text, number.ToString("R", System.Globalization.CultureInfo.InvariantCulture))
        End If
        Throw New FormatException("Value is not numeric.")
    End Function
    Private Sub DataGridView8_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView8.CellDoubleClick
        ' A negative RowIndex is the column header row, which has no values to drill into.
        If e.RowIndex < 0 Then Exit Sub
        Try

        Catch ex As Exception

        End Try
        Try
            Dim selstr As String = Nothing
            ' Each displayed field is bracketed and followed by a comma, e.g. A and B give
            ' "[A],[B],". The trailing comma is then trimmed. With an empty list selstr stays
            ' Nothing, TrimEnd throws, and the Catch shows the message.
            For rs As Integer = 0 To gRESelFld_ToDis.Count - 1

                selstr = selstr & "[" & gRESelFld_ToDis(rs).ToString & "]" & ","

            Next
            selstr = selstr.TrimEnd(","c)
            ' The row is taken from CurrentCell, not from e.RowIndex. Column 0 holds CelValue and
            ' column 1 holds CelValue1.
            CelValue = DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView8.Rows(DataGridView8.CurrentCell.RowIndex).Cells(1).Value
            ' When Svr_sCAAT_Active is True no query is built, and QryStr keeps its earlier value,
            ' which is still passed to DrillDownResult.
            If Svr_sCAAT_Active = False Then
                ' With no second grouping field, column 0 is matched against gReFirstFld alone.
                If gReMinVal1 = Nothing Then
                    ' DBNull.ToString returns "", and "" equals Nothing in a VB string comparison,
                    ' so an empty or null cell becomes an "is Null" test.
                    If CelValue.ToString = Nothing Then
                        ' The first WHERE in the stored condition becomes " and ", in any letter case,
                        ' so the condition is appended, e.g. "WHERE [Amt]>100" becomes " and
                        ' [Amt]>100".
                        QryStr = "Select " & selstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null  " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            ' The invariant culture keeps the decimal point as ".", so 1234.5 is
                            ' written unquoted as 1234.5 on any machine.
                            QryStr = "Select " & selstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & Convert.ToString(CelValue, System.Globalization.CultureInfo.InvariantCulture) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            ' Both sides go through format(...,'dd/MM/yyyy'), so only the day,
                            ' month and year are compared. Any single quote in the value is
                            ' doubled.
                            QryStr = "Select " & selstr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(Convert.ToString(CelValue), "'", "''") & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        Else
                            ' Text is quoted with single quotes doubled, e.g. O'Neil becomes
                            ' 'O''Neil'.
                            QryStr = "Select " & selstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        End If
                    End If
                Else
                    If CelValue.ToString = Nothing Then
                        ' With two grouping fields, column 0 belongs to gReMinVal1 and column 1 to
                        ' gReFirstFld. An empty column 0 becomes "is Null", while column 1 is
                        ' still matched by gReFirstFld's type.
                        QryStr = "Select " & selstr & " from [" & tabname & "] WHERE [" & gReMinVal1 & "] is Null and " & If(gCFNum.Contains(gReFirstFld), "[" & gReFirstFld & "]=" & SqlNumber_15(CelValue1), If(gCFDate.Contains(gReFirstFld), "format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(Convert.ToString(CelValue1), "'", "''") & "','dd/MM/yyyy')", "[" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue1), "'", "''") & "'")) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                    Else
                        ' Each branch pairs the type of gReFirstFld with the type of gReMinVal1.
                        ' The first pair that matches sets how each of the two values is written.
                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            ' SqlNumber_15 rejects text that is not numeric instead of inlining
                            ' it. For example, "2,5" under de-DE becomes 2.5, while "abc" throws
                            ' FormatException and no drill-down opens.
                            QryStr = "Select " & selstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber_15(CelValue1) & " and [" & gReMinVal1 & "]=" & SqlNumber_15(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & selstr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(Convert.ToString(CelValue1), "'", "''") & "','dd/MM/yyyy') and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & Replace(Convert.ToString(CelValue), "'", "''") & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & selstr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(Convert.ToString(CelValue1), "'", "''") & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & SqlNumber_15(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "

                        ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & selstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber_15(CelValue1) & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & Replace(Convert.ToString(CelValue), "'", "''") & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " & selstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber_15(CelValue1) & " and [" & gReMinVal1 & "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & selstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue1), "'", "''") & "' and [" & gReMinVal1 & "]=" & SqlNumber_15(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " & selstr & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & Replace(Convert.ToString(CelValue1), "'", "''") & "','dd/MM/yyyy') and [" & gReMinVal1 & "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & selstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue1), "'", "''") & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & Replace(Convert.ToString(CelValue), "'", "''") & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        Else
                            ' Any type pairing not matched above ends here: both values are
                            ' quoted as text.
                            QryStr = "Select " & selstr & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & Replace(Convert.ToString(CelValue1), "'", "''") & "' and [" & gReMinVal1 & "]='" & Replace(Convert.ToString(CelValue), "'", "''") & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1, CompareMethod.Text) & " "
                        End If
                    End If
                End If

            End If

            ' The query is built, or kept from before, before this call, and any failure while
            ' building it skips the call.
            DrillDownResult(QryStr)

        Catch ex As Exception
            ' This shows every failure, including SqlNumber_15's FormatException and errors raised
            ' by DrillDownResult, and the form stays open.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class

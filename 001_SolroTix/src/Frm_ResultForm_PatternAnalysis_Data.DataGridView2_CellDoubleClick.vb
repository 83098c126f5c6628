' Handles a double-click on a result row by building an SQL drill-down query and passing it to
' DrillDownResult. The query selects the fields in gRESelFld_ToDis from tabname, filtered by the
' first two cell values of the row and by the extra condition in gReActualcond. In "Details" mode
' the two values are matched directly. In "Summary" mode the first cell names a quadrant band and
' the second is matched as text. With Option Compare Text, the literal comparisons such as
' "Details" and "Q 2.1" ignore case.
Option Compare Text

Imports System
Imports System.Data.OleDb
Imports System.Globalization
Imports WINCER_PF
Imports System.Windows.Forms.DataVisualization
Imports ExpandableGridView
Imports Newtonsoft.Json

Partial Public Class Frm_ResultForm_PatternAnalysis_Data
    Inherits System.Windows.Forms.Form

    Private Sub DataGridView2_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView2.CellDoubleClick
        ' A negative row index means the header was clicked, so there is no data row to drill
        ' into.
        If e.RowIndex < 0 Then Exit Sub
        Try
            Dim frmonl As String = Nothing

            ' Builds a bracketed column list; fields A and B give "[A],[B]," and then "[A],[B]"
            ' after the trim. With no fields, frmonl stays Nothing and TrimEnd throws, which ends
            ' in the error box.
            For i As Integer = 0 To gRESelFld_ToDis.Count - 1
                frmonl = frmonl + "[" + gRESelFld_ToDis(i).ToString + "]" + ","
            Next
            frmonl = frmonl.TrimEnd(",")
            CelValue = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView2.Rows(DataGridView2.CurrentCell.RowIndex).Cells(1).Value

            ' When this flag is True, QryStr is not assigned here and keeps whatever value it
            ' already held when passed on.
            If Svr_sCAAT_Active = False Then

                If gCFPatternOptions = "Details" Then
                    ' The four branches decide, field by field, whether a value goes in as a
                    ' numeric literal or as a quoted string with single quotes doubled, so O'Brien
                    ' becomes 'O''Brien'.
                    If gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = True Then
                        ' Only the first "WHERE" in gReActualcond is replaced, so "WHERE x=1" is
                        ' appended as " and x=1".
                        QryStr = "Select " & frmonl & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & NumericLiteral(CelValue) & " and [" & gReFirstFld & "] = " & NumericLiteral(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld) = False And gCFNum.Contains(gReIncrVal) = True Then
                        QryStr = "Select " & frmonl & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = " & NumericLiteral(CelValue) & " and [" & gReFirstFld & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    ElseIf gCFNum.Contains(gReFirstFld) = True And gCFNum.Contains(gReIncrVal) = False Then
                        QryStr = "Select " & frmonl & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & Replace(CelValue & "", "'", "''") & "' and [" & gReFirstFld & "] = " & NumericLiteral(CelValue1) & "  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    Else
                        QryStr = "Select " & frmonl & ", 'Q 2.1 to Q 2.4' As Type From [" & tabname & "] where   [" & gReIncrVal & "] = '" & Replace(CelValue & "", "'", "''") & "' and [" & gReFirstFld & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " Order By " & gReFirstFld & ""
                    End If
                Else
                    If gCFPatternOptions = "Summary" Then
                        ' Every band keeps the first field within [Pri_Q1_Value, Pri_Q2_Value) and
                        ' limits the second field to a band starting at gReMinVal1. A label
                        ' matching none of the four leaves QryStr unchanged.
                        If CelValue = "Q 2.1" Then
                            QryStr = "Select " & frmonl & ", 'Q 2.1' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q1_Value & " And " & gReFirstFld & " < " & Pri_Q2_Value & " And ( " & gReSecFld & " >= " & gReMinVal1 & " And " & gReSecFld & " < " & Sec_Q1_Value & ") and [" & gReIncrVal & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReIncrVal & "]," & frmonl & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 2.2" Then
                            QryStr = "Select " & frmonl & ", 'Q 2.2' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q1_Value & " And " & gReFirstFld & " < " & Pri_Q2_Value & " And ( " & gReSecFld & " >= " & Sec_Q1_Value & " And " & gReSecFld & " < " & Sec_Q2_Value & ") and [" & gReIncrVal & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReIncrVal & "]," & frmonl & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 2.3" Then
                            QryStr = "Select " & frmonl & ", 'Q 2.3' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q1_Value & " And " & gReFirstFld & " < " & Pri_Q2_Value & " And ( " & gReSecFld & " >= " & Sec_Q2_Value & " And " & gReSecFld & " < " & Sec_Q3_Value & ") and [" & gReIncrVal & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReIncrVal & "]," & frmonl & " Order By " & gReFirstFld & ""
                        ElseIf CelValue = "Q 2.4" Then
                            ' Only Q 2.4 uses <= at its top, so a row whose second field equals
                            ' Sec_Q4_Value is included.
                            QryStr = "Select " & frmonl & ", 'Q 2.4' As Type From [" & tabname & "] where " & gReFirstFld & " >= " & Pri_Q1_Value & " And " & gReFirstFld & " < " & Pri_Q2_Value & " And ( " & gReSecFld & " >= " & Sec_Q3_Value & " And " & gReSecFld & " <= " & Sec_Q4_Value & ") and [" & gReIncrVal & "] = '" & Replace(CelValue1 & "", "'", "''") & "'  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & "  Group By [" & gReIncrVal & "]," & frmonl & " Order By " & gReFirstFld & ""
                        End If
                    End If
                End If
            End If
            ' Every branch meets here, and any exception from building or running the query goes
            ' to the handler below.
            DrillDownResult(QryStr)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Parses the value under the current culture and writes it back invariantly, so the SQL always
    ''' uses a dot; under de-DE, "3,5" becomes "3.5". "R" keeps enough digits to round-trip the
    ''' Double.
    ''' </summary>
    Private Shared Function NumericLiteral(value As Object) As String
        Dim number As Double = Convert.ToDouble(value, CultureInfo.CurrentCulture)
        Return number.ToString("R", CultureInfo.InvariantCulture)
    End Function
End Class

' Double-clicking a row of DataGridView9 builds a SELECT over the table in tabname and hands it to
' DrillDownResult. It filters on gReFirstFld, and also on gReMinVal1 when that is set, using the
' clicked row's first two cells. The type lists gCFNum, gCFDate and gCFStr decide whether each
' value goes in bare, quoted or compared as dd/MM/yyyy text. The form's fields carry the column
' list, the filters and the built query. Option Compare Text makes string comparisons here
' case-insensitive.
Option Compare Text

Partial Public Class Frm_PercAnalysisResultData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns "" for Nothing or DBNull and passes numeric text through unquoted, e.g. 12.5 gives
    ''' "12.5". Any other text, e.g. "abc", throws FormatException; the handler catches it, so no
    ''' drill-down runs.
    ''' </summary>
    Private Function SqlNumber_16(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return ""
        Dim text As String = CStr(value)
        If text = "" OrElse IsNumeric(text) Then Return text
        Throw New FormatException()
    End Function

    Private Sub DataGridView9_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
        Try

        Catch ex As Exception
        End Try

        ' Any exception in building the query skips DrillDownResult without a message.
        Try
            Dim QrySelCol As String = Nothing
            ' Joins the display fields as bracketed names, e.g. A and B give "[A],[B]". If
            ' gRESelFld_ToDis is empty, QrySelCol stays Nothing and TrimEnd throws, which the
            ' Catch absorbs.
            For iRESelFld = 0 To gRESelFld_ToDis.Count - 1
                QrySelCol = QrySelCol & "[" & gRESelFld_ToDis(iRESelFld).ToString & "]" & ","
            Next
            QrySelCol = QrySelCol.TrimEnd(","c)

            CelValue = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(0).Value
            CelValue1 = DataGridView9.Rows(DataGridView9.CurrentCell.RowIndex).Cells(1).Value

            ' When Svr_sCAAT_Active is True, no query is built and DrillDownResult gets whatever
            ' QryStr already held.
            If Svr_sCAAT_Active = False Then
                ' A string equal to Nothing is also true for "", so an empty gReMinVal1 selects
                ' the single-field filter.
                If gReMinVal1 = Nothing Then
                    ' DBNull and empty cells both give "" from ToString, so they match with "is
                    ' Null". A cell value of Nothing throws instead.
                    If CelValue.ToString = Nothing Then
                        ' Replacing the first "WHERE" in gReActualcond with " and " appends the
                        ' stored condition, e.g. "WHERE [X]>5" becomes " and  [X]>5".
                        QryStr = "Select " & QrySelCol & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null  " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        If gCFNum.Contains(gReFirstFld) Then
                            QryStr = "Select " & QrySelCol & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber_16(CelValue) & " " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) Then
                            QryStr = "Select " & QrySelCol & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            QryStr = "Select " & QrySelCol & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlTextValue(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                Else
                    If CelValue.ToString = Nothing Then
                        QryStr = "Select " & QrySelCol & " from [" & tabname & "] WHERE [" & gReFirstFld & "] is Null and [" & gReMinVal1 & "]=" & SqlNumber_16(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                    Else
                        ' In the two-field filters, cell 1 is compared with gReFirstFld and cell 0
                        ' with gReMinVal1.
                        If gCFNum.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & QrySelCol & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber_16(CelValue1) & " and [" & gReMinVal1 & "]=" & SqlNumber_16(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & QrySelCol & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy')" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & QrySelCol & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]=" & SqlNumber_16(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & QrySelCol & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber_16(CelValue1) & " and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFNum.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " & QrySelCol & " from [" & tabname & "] WHERE [" & gReFirstFld & "]=" & SqlNumber_16(CelValue1) & " and [" & gReMinVal1 & "]='" & SqlTextValue(CelValue) & "' " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFNum.Contains(gReMinVal1) Then
                            QryStr = "Select " & QrySelCol & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlTextValue(CelValue1) & "' and [" & gReMinVal1 & "]=" & SqlNumber_16(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFDate.Contains(gReFirstFld) And gCFStr.Contains(gReMinVal1) Then
                            QryStr = "Select " & QrySelCol & " from [" & tabname & "] WHERE format([" & gReFirstFld & "],'dd/MM/yyyy')=format('" & SqlTextValue(CelValue1) & "','dd/MM/yyyy') and [" & gReMinVal1 & "]='" & SqlTextValue(CelValue) & "'" & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        ElseIf gCFStr.Contains(gReFirstFld) And gCFDate.Contains(gReMinVal1) Then
                            QryStr = "Select " & QrySelCol & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlTextValue(CelValue1) & "' and format([" & gReMinVal1 & "],'dd/MM/yyyy') =format('" & SqlTextValue(CelValue) & "','dd/MM/yyyy') " & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        Else
                            ' Any pairing not matched above, such as two text fields, quotes cell
                            ' 1 and passes cell 0 through SqlNumber_16. Non-numeric text in cell 0
                            ' therefore throws.
                            QryStr = "Select " & QrySelCol & " from [" & tabname & "] WHERE [" & gReFirstFld & "]='" & SqlTextValue(CelValue1) & "' and [" & gReMinVal1 & "]=" & SqlNumber_16(CelValue) & Replace(gReActualcond, "WHERE", " and ", 1, 1) & " "
                        End If
                    End If
                End If
            End If
            DrillDownResult(QryStr)
        Catch ex As Exception
        End Try
    End Sub
End Class

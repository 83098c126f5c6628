' Builds a WHERE filter for drilling down from a selected grid row, and handles several option
' controls on the pattern-analysis form. The filter builder reads the comma-separated group-by
' fields in gReGroupBy, looks up each field's value in the chosen row, and leaves the clause in
' gDGVcurrentValueGroupBy; NumericCriteriaValue formats its number criteria. The event handlers
' keep output choices consistent: turning on growth factor selects Excel output, and that in turn
' opens the sheet-location dialog.
Option Compare Text

Imports SolroTix.GlobalVariable1
Imports ExpandableGridView

Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Frm_PatternAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Carries the cell value of the current field from the lookup to the type checks; if a lookup
    ''' throws, the error is ignored and the value from the previous field or call is used.
    ''' </summary>
    Private CntValue As Object

    ''' <summary>
    ''' Example: gReGroupBy "[Region],[Qty],", a row holding North and 5, Region a character field,
    ''' Qty numeric and the server connection inactive give WHERE LCASE([Region])='North' and
    ''' [Qty]=5. If gReGroupBy is Nothing or empty, the result stays Nothing.
    ''' </summary>
    Private Sub AddGroupByClauseForDrillDown_Pareto_ABC_ABCD(ByVal Grp_DataGridView1 As DataGridView, ByVal selRowNum As Int32)

        Dim gReGroupByOld As String = Nothing

        gDGVcurrentValueGroupBy = Nothing

        Try
            ' TrimEnd throws when gReGroupBy is Nothing; the catch lets that case reach the test
            ' below, which treats Nothing and "" alike.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch
        End Try

        If gReGroupBy <> Nothing Then
            gDGVcurrentValueGroupBy = "WHERE "

            Dim gReGroupByX As String()
            Dim gReGroupByX2 As String()

            ' Brackets are removed only for the grid column lookup; gReGroupByX2 keeps the
            ' bracketed names for the SQL text, and both arrays share indexes.
            Dim strFieldName As String = gReGroupBy.ToString.Replace("[", "")
            strFieldName = strFieldName.Replace("]", "")
            gReGroupByX = strFieldName.Split(",")
            gReGroupByX2 = gReGroupBy.Split(",")

            For CntX As Integer = 0 To gReGroupByX2.Count - 1
                ' Reset so that a field matching no branch stays Nothing and is dropped at the
                ' trim below.
                gReGroupByOld = Nothing
                Try
                    CntValue = Grp_DataGridView1.Rows(selRowNum).Cells(gReGroupByX.GetValue(CntX).ToString).Value

                Catch ex As Exception
                End Try

                If IsCharacterField(gReGroupByX2.GetValue(CntX).ToString) = True Then
                    ' While the server connection is active, character fields add no condition at
                    ' all.
                    If Server_Connection.Svr_sCAAT_Active = False Then
                        If IsDBNull(CntValue) Then
                            gReGroupByOld = gReGroupByOld & "LCASE(" & gReGroupByX2.GetValue(CntX).ToString & ") IS NULL"
                        Else
                            ' Only the column side is lowered; the cell value is embedded with its
                            ' single quotes doubled.
                            gReGroupByOld = gReGroupByOld & "LCASE(" & gReGroupByX2.GetValue(CntX).ToString & ")=" & Chr(39) & Replace(CStr(CntValue), "'", "''") & Chr(39) & ","

                        End If

                    End If
                ElseIf isDateField(gReGroupByX2.GetValue(CntX).ToString) = True Then
                    ' Null dates are matched whatever the server state; other dates are compared
                    ' only when the server connection is inactive.
                    If IsDBNull(CntValue) Then
                        gReGroupByOld = gReGroupByOld & LCase(gReGroupByX2.GetValue(CntX).ToString) & " IS NULL"
                    Else
                        If Server_Connection.Svr_sCAAT_Active = False Then
                            gReGroupByOld = gReGroupByOld & gReGroupByX2.GetValue(CntX).ToString & " = format(" & Chr(39) & Replace(CStr(CntValue), "'", "''") & Chr(39) & "," & Chr(39) & "mm/dd/yyyy" & Chr(39) & "),"
                        End If

                    End If
                ElseIf isNumericField(gReGroupByX2.GetValue(CntX).ToString) = True Then
                    If IsDBNull(CntValue) Then
                        gReGroupByOld = gReGroupByOld & gReGroupByX2.GetValue(CntX).ToString & " IS NULL"
                    Else
                        gReGroupByOld = gReGroupByOld & gReGroupByX2.GetValue(CntX).ToString & "=" & NumericCriteriaValue(CntValue) & ","
                    End If

                End If

                ' Each fragment loses its trailing comma and gains " and ". For a field with no
                ' fragment, gReGroupByOld is Nothing, TrimEnd throws, and the catch skips the
                ' field so no bare " and " is added.
                Try
                    gReGroupByOld = gReGroupByOld.TrimEnd(",")
                    gReGroupByOld = gReGroupByOld & " and "
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy & gReGroupByOld
                Catch
                End Try
            Next CntX

            ' Trimming spaces, then d, n and a removes the final " and ", so "WHERE [Qty]=5 and "
            ' becomes "WHERE [Qty]=5".
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")

        End If

    End Sub

    ''' <summary>
    ''' A string that parses as a Decimal is written unquoted, so "42" becomes 42. Any other string
    ''' is quoted with its quotes doubled, so A'1 becomes 'A''1'. Numbers and non-string values are
    ''' written with the invariant culture, so the decimal separator is always a point.
    ''' </summary>
    Private Shared Function NumericCriteriaValue(ByVal value As Object) As String
        If TypeOf value Is String Then
            Dim number As Decimal
            ' TryParse reads with the current culture while output uses the invariant one, so
            ' under a comma-decimal culture "1,5" is written as 1.5.
            If Decimal.TryParse(CStr(value), number) Then Return number.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Return Chr(39) & Replace(CStr(value), "'", "''") & Chr(39)
        End If
        Return Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub rb_SparkLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_SparkLine.CheckedChanged
        If rb_SparkLine.Checked = True Then
            ' Shows only the sparkline options; unchecking does nothing here, so the hidden groups
            ' are not restored by this handler.
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False

        End If
    End Sub

    Private Sub Chk_Variances_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Variances.CheckedChanged
        If Chk_Variances.Checked = True Then
            ' Turning variances on also ticks occurrence counting; turning it off leaves that box
            ' as it is.
            Chk_Count_Occurrence.Checked = True
        End If
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Rb_ExcelSheet.Checked = True Then
            ' The modal location dialog opens every time this option becomes checked, including
            ' when Chk_GrowthFactor checks it, and is disposed once closed.
            Dim frmSheetLocation As New Frm_ExcelSheet_Location
            frmSheetLocation.ShowDialog()
            frmSheetLocation.Dispose()
        ElseIf Rb_ResultForm.Checked = True Then
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_QuickTip.Click
        ' Using disposes the tip form after its modal dialog closes.
        Using printFrm As New Frm_TipOftheDay
            printFrm.ShowDialog()
        End Using
    End Sub

    Private Sub Chk_AddFldsSelectAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_AddFldsSelectAll.CheckedChanged
        If Chk_AddFldsSelectAll.Checked = True Then
            ' The whole display-field list follows the select-all box, ticked or cleared together.
            SelectAll(Chk_AddFieldsToDisplay)
        Else
            UnSelectAll(Chk_AddFieldsToDisplay)
        End If

    End Sub

    Private str_RemovedAnalysisFld As String
    ''' <summary>
    ''' A field picked here is taken out of the display list. Picking a different field later puts
    ''' it back.
    ''' </summary>
    Private Sub Cbo_AnalysisFld_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_AnalysisFld.SelectedIndexChanged
        Dim ItemToRemove As String = Nothing
        ItemToRemove = Cbo_AnalysisFld.SelectedItem.ToString
        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedAnalysisFld, ItemToRemove)
    End Sub

    Private str_RemovedPrimaryFld As String
    ''' <summary>
    ''' Each of the three combo handlers passes its own remembered-field variable, so fields removed
    ''' through different combos are tracked separately.
    ''' </summary>
    Private Sub cboAnalysisField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAnalysisField.SelectedIndexChanged
        Dim ItemToRemove As String = Nothing
        ItemToRemove = cboAnalysisField.SelectedItem.ToString
        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedPrimaryFld, ItemToRemove)
    End Sub

    Private str_RemovedSummaryFld As String
    Private Sub Cbo_SummaryField_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cbo_SummaryField.SelectedIndexChanged
        Dim ItemToRemove As String = Nothing
        ItemToRemove = Cbo_SummaryField.SelectedItem.ToString
        SwapDisplayField(Chk_AddFieldsToDisplay, str_RemovedSummaryFld, ItemToRemove)
    End Sub

    Private Sub Chk_GrowthFactor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_GrowthFactor.CheckedChanged
        If Chk_GrowthFactor.Checked = True Then
            ' The result form is cleared before Excel is checked; checking Excel raises
            ' Rb_ExcelSheet_CheckedChanged and opens the sheet-location dialog, and any selection
            ' in lstGrpSelFlds is then cleared.
            Rb_ResultForm.Checked = False
            Rb_ExcelSheet.Checked = True
            UnSelectAll(lstGrpSelFlds)
        ElseIf Chk_GrowthFactor.Checked = False Then
            ' Turning growth factor off switches output back to the result form without opening
            ' any dialog.
            Rb_ExcelSheet.Checked = False
            Rb_ResultForm.Checked = True
        End If
    End Sub
End Class

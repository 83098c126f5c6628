' Holds the additional-options handlers of the Frm_RSF form, which work on the Excel add-in's
' application object and on shared global fields. Two radio-button handlers show, hide, enable or
' disable option groups according to the chosen output. AdditionalOptions reshapes the active
' worksheet into a summary table. It adds a header row and six statistic columns of per-row
' formulas, fixes them as values, then removes the statistics whose check boxes are cleared.
' AddGroupByClauseForDrillDown reads a selected grid row and the group-by field list in
' gReGroupBy, and builds a WHERE clause into gDGVcurrentValueGroupBy for drill-down queries.
Option Compare Text

Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports PRISAREX_GRD

Partial Public Class Frm_RSF
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Choosing the chart output reveals the three chart-related groups and hides the sparklines
    ''' group. Clearing it hides only those three and leaves Grp_Sparklines as it was; any exception
    ''' is swallowed.
    ''' </summary>
    Private Sub rb_Chart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Chart.CheckedChanged
        Try
            If rb_Chart.Checked = True Then
                Grp_ChartOptions.Visible = True : grp_Selworksheet.Visible = True : Grp_SelPos.Visible = True : Grp_Sparklines.Visible = False
            Else
                Grp_ChartOptions.Visible = False : grp_Selworksheet.Visible = False : Grp_SelPos.Visible = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The worksheet and position groups are disabled rather than hidden, so they keep their
    ''' settings and become usable again once another option is picked.
    ''' </summary>
    Private Sub Rb_DisplayForm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rb_DisplayForm.CheckedChanged
        If Rb_DisplayForm.Checked = True Then
            grp_Selworksheet.Enabled = False : Grp_SelPos.Enabled = False
        Else : grp_Selworksheet.Enabled = True : Grp_SelPos.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Every edit here works through Select and Selection, so each step relies on the selection
    ''' made by the step before it.
    ''' </summary>
    Private Sub AdditionalOptions()
        Globals.ThisAddIn.Application.DisplayAlerts = False
        Globals.ThisAddIn.Application.ScreenUpdating = False
        Try
        ' The new row 1 becomes the header row, pushing the existing data down so it starts at row
        ' 2.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlDown, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
        Try
            ' Each insert at the selected column B pushes the content right, so six inserts open
            ' B:G for the statistics and move the data that began in column B to column H.
            Globals.ThisAddIn.Application.Columns("B:B").Select()
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Selection.Insert(Shift:=Excel.XlDirection.xlToRight, CopyOrigin:=Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
            Globals.ThisAddIn.Application.Range("A1").Select()
            ' If no field is selected, SelectedItem is Nothing and ToString throws; the catch then
            ' skips the remaining headers, and the formatting below still runs on the current
            ' selection.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = cbo_MVFField.SelectedItem.ToString()
            Globals.ThisAddIn.Application.Range("B1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Count"
            Globals.ThisAddIn.Application.Range("C1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Sum"
            Globals.ThisAddIn.Application.Range("D1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Average"
            Globals.ThisAddIn.Application.Range("E1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Minimum"
            Globals.ThisAddIn.Application.Range("F1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "Maximum"
            Globals.ThisAddIn.Application.Range("G1").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "MVF"
            ' A1:G1 is left selected so the font, alignment and fill blocks that follow format the
            ' header row.
            Globals.ThisAddIn.Application.Range("A1:G1").Select()
        Catch ex As Exception
        End Try
        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With
        With Globals.ThisAddIn.Application.Selection
            .HorizontalAlignment = Constants.xlCenter
            .VerticalAlignment = Constants.xlBottom
            .WrapText = False
            .Orientation = 0
            .AddIndent = False
            .IndentLevel = 0
            .ShrinkToFit = False
            .ReadingOrder = Constants.xlContext
            .MergeCells = False
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Constants.xlSolid
            .PatternColorIndex = Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Try
            Dim rowcount As Integer = 0
            ' The used range's row count, header included, gives the last row to fill, which holds
            ' only while the used range starts at row 1; a header plus 50 data rows gives 51.
            rowcount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Globals.ThisAddIn.Application.Range("B2").Select()
            ' The R1C1 offsets make every range run from column H to the sheet's last column,
            ' 16384. From B that is 2+6=8 and 2+16382=16384, and from C it is 3+5=8 and
            ' 3+16381=16384, through F.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=COUNT(RC[6]:RC[16382])"
            Globals.ThisAddIn.Application.Range("C2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=SUM(RC[5]:RC[16381])"
            Globals.ThisAddIn.Application.Range("D2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=AVERAGE(RC[4]:RC[16380])"
            Globals.ThisAddIn.Application.Range("E2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MIN(RC[3]:RC[16379])"
            Globals.ThisAddIn.Application.Range("F2").Select()
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=MAX(RC[2]:RC[16378])"
            Globals.ThisAddIn.Application.Range("G2").Select()
            ' MVF is (Maximum − Minimum) / Minimum for the same row; a minimum of 10 and a maximum
            ' of 15 give (15−10)/10 = 0.5, shown as 0.50 after the G format below.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=(RC[-1]-RC[-2])/RC[-2]"
            Globals.ThisAddIn.Application.Range("B2:G2").Select()
            ' The row-2 formulas are filled down to every used row; their relative references
            ' follow each row. With one data row there is nothing to fill, and Excel refuses a
            ' fill onto the source range itself.
            If rowcount > 2 Then Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range("B2:G" & rowcount))
            Globals.ThisAddIn.Application.Range("B2:G" & rowcount).Select()
            Try
                ' Pasting values over the same range turns the formulas into fixed numbers.
                ' Deleting Minimum or Maximum further down then cannot break the MVF results that
                ' referred to them.
                Globals.ThisAddIn.Application.Selection.Copy()
                Globals.ThisAddIn.Application.Range("B2").Select()
                Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Constants.xlNone, SkipBlanks:=False, Transpose:=False)
                Globals.ThisAddIn.Application.Application.CutCopyMode = False
            Catch ex As Exception
                ' The rethrow sends a copy or paste failure to the outer handler, which shows the
                ' message and leaves the sub; the Finally block still restores alerts and screen
                ' updating.
                Throw
            End Try
            Globals.ThisAddIn.Application.Range("A1").Select()
            Try
                Globals.ThisAddIn.Application.Columns("D:D").Select()
                ' Average in D is shown with no decimals and MVF in G with two.
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0"
                Globals.ThisAddIn.Application.Columns("G:G").Select()
                Globals.ThisAddIn.Application.Selection.NumberFormat = "0.00"
                Globals.ThisAddIn.Application.Range("A1").Select()
            Catch ex As Exception
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End Try
        Try
            ' Columns are removed right to left, starting with G, so no deletion has yet shifted
            ' the letters of the columns still to be checked. Each of G down to B still names its
            ' own statistic when its turn comes.
            If Chk_MVF.Checked = False Then
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveSheet.Columns("G:G").Delete()
            End If
            If Chk_Maximum.Checked = False Then
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveSheet.Columns("F:F").Delete()
            End If
            If Chk_Minimum.Checked = False Then
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveSheet.Columns("E:E").Delete()
            End If
            If Chk_Average.Checked = False Then
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveSheet.Columns("D:D").Delete()
            End If
            If Chk_Sum.Checked = False Then
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveSheet.Columns("C:C").Delete()
            End If
            If Chk_Count.Checked = False Then
                Globals.ThisAddIn.Application.DisplayAlerts = False
                Globals.ThisAddIn.Application.ActiveSheet.Columns("B:B").Delete()
            End If
        Catch ex As Exception
        End Try
        Try
            ' Only the summary columns that remain, from B on, are searched.
            Dim nStats As Integer = If(Chk_Count.Checked = False, 0, 1) + If(Chk_Sum.Checked = False, 0, 1) + If(Chk_Average.Checked = False, 0, 1) + If(Chk_Minimum.Checked = False, 0, 1) + If(Chk_Maximum.Checked = False, 0, 1) + If(Chk_MVF.Checked = False, 0, 1)
            Globals.ThisAddIn.Application.ActiveSheet.Columns(2).Resize(ColumnSize:=nStats).Select()
            ' Cells matching #DIV/0!, such as an AVERAGE over a row with no numbers or an MVF with
            ' a zero minimum, are rewritten as 0.
            Globals.ThisAddIn.Application.Selection.Replace(What:="#DIV/0!", Replacement:="0", LookAt:=Excel.XlLookAt.xlPart, SearchOrder:= _
                        Excel.XlSearchOrder.xlByRows, MatchCase:=False, SearchFormat:=False, _
                        ReplaceFormat:=False)
        Catch ex As Exception
        End Try
        Globals.ThisAddIn.Application.Cells(1, 1).Select()
        Globals.ThisAddIn.Application.ActiveSheet.Columns.Autofit()
        Globals.ThisAddIn.Application.Range("A1").Select()
        Finally
        ' Alerts and screen updating are turned back on even when a step above fails.
        Globals.ThisAddIn.Application.DisplayAlerts = True
        Globals.ThisAddIn.Application.ScreenUpdating = True
        End Try
    End Sub

    ''' <summary>
    ''' Builds in gDGVcurrentValueGroupBy a WHERE clause that matches the row at selRowNum on each
    ''' group-by field, writing conditions joined by "and". It reads cell values through the shared
    ''' CntValue field rather than a local.
    ''' </summary>
    Private Sub AddGroupByClauseForDrillDown(ByVal Grp_DataGridView1 As Windows.Forms.DataGridView, ByVal selRowNum As Integer)
        'Pick Group by field from header of datagridview
        'ADD TO WHERE CLAUSE
        Dim CurrentValue As String = Nothing
        ' Cleared first, so a Nothing result means there were no group-by fields.
        gDGVcurrentValueGroupBy = Nothing
        Try
            ' Trailing commas are trimmed so Split yields no empty last name. A Nothing gReGroupBy
            ' throws here and stays Nothing, and under Option Compare Text the check below treats
            ' Nothing like an empty string.
            gReGroupBy = gReGroupBy.TrimEnd(",")
        Catch ex As Exception
        End Try
        If gReGroupBy <> Nothing Then
            gDGVcurrentValueGroupBy = "WHERE "
            Dim TempStr As String
            ' Two lists come from the same string. The bracket-free names look up grid columns and
            ' the bracketed originals go into the SQL; both split on the same commas, so index i
            ' lines up.
            TempStr = gReGroupBy.ToString.Replace("[", "")
            TempStr = TempStr.Replace("]", "")
            Dim groupbyfields As String() = TempStr.Split(",")
            Dim Groupbyfields2 As String() = gReGroupBy.Split(",")
            For i = 0 To Groupbyfields2.Count - 1
                CurrentValue = Nothing
                Try
                    ' If the cell lookup fails, CntValue keeps the value read for the previous
                    ' field.
                    CntValue = Grp_DataGridView1.Rows(selRowNum).Cells(groupbyfields.GetValue(i).ToString).Value
                Catch ex As Exception
                End Try
                ' Character fields are compared through LCASE with embedded quotes doubled, and
                ' only when Svr_sCAAT_Active is False. Otherwise CurrentValue stays Nothing and
                ' the field is dropped at the trim below.
                If IsCharacterField(Groupbyfields2.GetValue(i).ToString) = True Then
                    If Svr_sCAAT_Active = False Then
                        If IsDBNull(CntValue) Then
                            CurrentValue = CurrentValue & "LCASE(" & Groupbyfields2.GetValue(i).ToString & ")" & " IS NULL"
                        Else
                            CurrentValue = CurrentValue & "LCASE(" & Groupbyfields2.GetValue(i).ToString & ")" & "='" & Replace(CStr(CntValue), "'", "''") & "',"
                        End If
                    End If
                ElseIf isDateField(Groupbyfields2.GetValue(i).ToString) = True Then
                    If IsDBNull(CntValue) Then
                        CurrentValue = CurrentValue & LCase(Groupbyfields2.GetValue(i).ToString) & " IS NULL"
                    Else
                        If Svr_sCAAT_Active = False Then
                            ' A non-null date is matched as text against
                            ' format('value','mm/dd/yyyy'), again only when Svr_sCAAT_Active is
                            ' False.
                            CurrentValue = CurrentValue & Groupbyfields2.GetValue(i).ToString & " = format('" & Replace(CStr(CntValue), "'", "''") & "','mm/dd/yyyy'),"
                        End If
                    End If
                ElseIf isNumericField(Groupbyfields2.GetValue(i).ToString) = True Then
                    If IsDBNull(CntValue) Then
                        CurrentValue = CurrentValue & Groupbyfields2.GetValue(i).ToString & " IS NULL"
                    ElseIf TypeOf CntValue Is String AndAlso Not IsNumeric(CntValue) Then
                        CurrentValue = CurrentValue & Groupbyfields2.GetValue(i).ToString & "='" & Replace(CStr(CntValue), "'", "''") & "',"
                    Else
                        CurrentValue = CurrentValue & Groupbyfields2.GetValue(i).ToString & "=" & CntValue & ","
                    End If
                End If
                Try
                    ' Comma-ended and IS NULL pieces both end up without a comma. When no branch
                    ' set CurrentValue it is Nothing, TrimEnd throws, and the catch drops that
                    ' field without adding " and ".
                    CurrentValue = CurrentValue.TrimEnd(",")
                    CurrentValue = CurrentValue & " and "
                    gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy & CurrentValue
                Catch ex As Exception
                End Try
            Next i
            ' These four trims strip the last " and ". "WHERE a=1 and " becomes "WHERE a=1 and",
            ' then "WHERE a=1 an", then "WHERE a=1 a", and finally "WHERE a=1 " with its trailing
            ' space. Each TrimEnd removes every repeat of its character.
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd(" ")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("d")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("n")
            gDGVcurrentValueGroupBy = gDGVcurrentValueGroupBy.TrimEnd("a")
        End If
    End Sub

End Class

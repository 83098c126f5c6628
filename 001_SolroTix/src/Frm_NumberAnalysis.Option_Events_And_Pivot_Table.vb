' Handles the option controls of the number analysis form and builds a pivot-based 3D report in
' the add-in's active Excel workbook. Checkbox and radio handlers enable, show or lock related
' controls, and some open modal dialogs whose results come back through shared module-level values
' such as gSoAPAnalyticalFilter. PivotTableMacro reads the MonthlyReport* values, the source sheet
' and the sheet names from shared state. It assumes those values are set and the source sheet is
' active before it runs. Option Compare Text makes every string comparison here case-insensitive,
' so "weekly" also matches "Weekly".
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class Frm_NumberAnalysis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each time the box is checked, the round base resets to rbtn_10. Unchecking only disables the
    ''' group and leaves the chosen radio as it was.
    ''' </summary>
    Private Sub chk_IdentifyRoundedNum_CheckedChanged(sender As Object, e As EventArgs) Handles chk_IdentifyRoundedNum.CheckedChanged
        If chk_IdentifyRoundedNum.Checked = True Then
            rbtn_10.Checked = True
            grp_RoundBase.Enabled = True
        Else : grp_RoundBase.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Shows help only when Svr_sCAAT_Active is False; otherwise the click does nothing. The BI
    ''' file wins over Pro. The Pro file has a topic only in sampling mode, so Pro without sampling
    ''' falls back to gReHelpFile.
    ''' </summary>
    Private Sub btn_Help_Click(sender As Object, e As EventArgs) Handles btn_Help.Click
        If Svr_sCAAT_Active = False Then
            If Sampling_Status = True Then
                If eCAAT_BI_SelectState = True Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "NumberAnalysis_Sampling.html")
                ElseIf eCAAT_Pro_SelectState = True Then
                    Help.ShowHelp(Me, gReHelpFile_eCPro, HelpNavigator.Topic, "NumericAnalysisSampling.html")
                Else : Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "NumericAnalysisSampling.html")
                End If
            Else
                If eCAAT_BI_SelectState = True Then
                    Help.ShowHelp(Me, gReHelpFile_BI, HelpNavigator.Topic, "NumberAnalysis.html")
                Else : Help.ShowHelp(Me, gReHelpFile, HelpNavigator.Topic, "NumericAnalysis.html")
                End If
            End If
        End If
    End Sub

    Private Sub txt_OtherRoundedNumber_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_OtherRoundedNumber.KeyPress
        ' Setting Handled drops the key. Only Enter (13), Backspace (8) and characters that pass
        ' IsNumeric, such as digits, reach the box.
        If Asc(e.KeyChar) <> 13 AndAlso Asc(e.KeyChar) <> 8 AndAlso Not IsNumeric(e.KeyChar) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' The two branches cover both states, so the text box is enabled exactly while the box is
    ''' checked.
    ''' </summary>
    Private Sub chk_Identify_OtherTransactions_CheckedChanged(sender As Object, e As EventArgs) Handles chk_Identify_OtherTransactions.CheckedChanged
        If chk_Identify_OtherTransactions.Checked = True Then
            txt_OtherRoundedNumber.Enabled = True
        ElseIf chk_Identify_OtherTransactions.Checked = False Then
            txt_OtherRoundedNumber.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both radios, so a switch fires it twice. Each call reads the current
    ''' Checked values, so the last call leaves the right group visible. If neither radio is
    ''' checked, visibility is left unchanged.
    ''' </summary>
    Private Sub Opt_RoundedTrans_CheckedChanged(sender As Object, e As EventArgs) Handles Opt_MixedTrans.CheckedChanged, Opt_RoundedTrans.CheckedChanged
        If Opt_RoundedTrans.Checked = True Then
            Grp_RoundedTransactions.Visible = True
            Grp_MixedTransactions.Visible = False
        ElseIf Opt_MixedTrans.Checked = True Then
            Grp_RoundedTransactions.Visible = False
            Grp_MixedTransactions.Visible = True
        End If

    End Sub

    Private Sub Chk_LstSelFldSelAll_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_LstSelFldSelAll.CheckedChanged
        If Chk_LstSelFldSelAll.Checked = True Then
            GlobalVariable1.SelectAll(Lst_SelInputFld)
        Else
            GlobalVariable1.UnSelectAll(Lst_SelInputFld)
        End If
    End Sub

    ''' <summary>
    ''' The dialog is modal. gSoAPAnalyticalFilter is copied into txtCondition however the dialog
    ''' was closed, and the form is disposed only after that read.
    ''' </summary>
    Private Sub CmdFX_Click(sender As Object, e As EventArgs) Handles CmdFX.Click
        Dim AFF As New FrmAnaliticalFilter()
        AFF.ShowDialog()
        txtCondition.Text = gSoAPAnalyticalFilter
        AFF.Dispose()
    End Sub

    ''' <summary>
    ''' Sets the error marker when the text is numeric and greater than 9. For example, 12 sets it
    ''' while 9 or non-numeric text clears it.
    ''' </summary>
    Private Sub NumericUpDownBegin_TextChanged(sender As Object, e As EventArgs) Handles NumericUpDownBegin.TextChanged
        If IsNumeric(NumericUpDownBegin.Text) AndAlso CDbl(NumericUpDownBegin.Text) > 9 Then
            ErrorProvider1.SetError(NumericUpDownBegin, "Please enter value > 10")

        Else
            ErrorProvider1.SetError(NumericUpDownBegin, "")
        End If
    End Sub

    ''' <summary>
    ''' Same check and marker rule as NumericUpDownBegin, applied to this control.
    ''' </summary>
    Private Sub NumericUpDownEndswith_TextChanged(sender As Object, e As EventArgs) Handles NumericUpDownEndswith.TextChanged
        If IsNumeric(NumericUpDownEndswith.Text) AndAlso CDbl(NumericUpDownEndswith.Text) > 9 Then
            ErrorProvider1.SetError(NumericUpDownEndswith, "Please enter value > 10")

        Else
            ErrorProvider1.SetError(NumericUpDownEndswith, "")
        End If
    End Sub

    ''' <summary>
    ''' Same check and marker rule as NumericUpDownBegin, applied to this control.
    ''' </summary>
    Private Sub NumericUpDown1_TextChanged(sender As System.Object, e As System.EventArgs) Handles NumericUpDown1.TextChanged
        If IsNumeric(NumericUpDown1.Text) AndAlso CDbl(NumericUpDown1.Text) > 9 Then
            ErrorProvider1.SetError(NumericUpDown1, "Please enter value > 10")

        Else
            ErrorProvider1.SetError(NumericUpDown1, "")
        End If
    End Sub

    ''' <summary>
    ''' Same check and marker rule as NumericUpDownBegin, applied to this control.
    ''' </summary>
    Private Sub NumericUpDown2_TextChanged(sender As System.Object, e As System.EventArgs) Handles NumericUpDown2.TextChanged
        If IsNumeric(NumericUpDown2.Text) AndAlso CDbl(NumericUpDown2.Text) > 9 Then
            ErrorProvider1.SetError(NumericUpDown2, "Please enter value > 10")

        Else
            ErrorProvider1.SetError(NumericUpDown2, "")
        End If
    End Sub

    ''' <summary>
    ''' The location dialog opens only when 3D reports is off, sampling is off and Excel sheet
    ''' output was just chosen. When Chk_3DReports forces Rb_ExcelSheet on, this handler sees 3D
    ''' already checked and opens nothing.
    ''' </summary>
    Private Sub Rb_ExcelSheet_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        If Chk_3DReports.Checked = True Then

        Else
            If Rb_ExcelSheet.Checked = True Then
                If Sampling_Status = True Then

                Else
                    Dim FESL As New Frm_ExcelSheet_Location()
                    FESL.ShowDialog()
                    FESL.Dispose()
                End If

            ElseIf Rb_ResultForm.Checked = True Then
            End If
        End If
    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using TD As New Frm_TipOftheDay()
            TD.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Setting Checked back to False re-enters this handler through the else branch. That branch
    ''' restores result-form output and re-enables both radios.
    ''' </summary>
    Private Sub Chk_3DReports_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_3DReports.CheckedChanged
        If Chk_3DReports.Checked = True Then
            ' 3D reports need at least one date field. Without one, the box is unchecked again.
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Chk_3DReports.Checked = False
                Exit Sub
            End If
            ' Both radios end up disabled with Excel output chosen, so the user can't switch
            ' output while 3D reports are on. The order matters: the box is already checked when
            ' Rb_ExcelSheet changes, so no location dialog appears.
            Rb_ResultForm.Checked = False
            Rb_ResultForm.Enabled = False
            Rb_ExcelSheet.Checked = True
            Rb_ExcelSheet.Enabled = False
            ExcelSheetLoc_NewWB = "Old_WB"
            Dim DTMR As New Frm_3DMonthlyReports
            DTMR.ShowDialog()
        ElseIf Chk_3DReports.Checked = False Then
            Rb_ResultForm.Checked = True
            Rb_ResultForm.Enabled = True
            Rb_ExcelSheet.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Deletes columns that CountA finds empty (vbFalse is 0). It walks from the last used column
    ''' down to 1, so a deletion never shifts a column that is still to be checked. Any error is
    ''' swallowed.
    ''' </summary>
    Private Sub EmpCol()
        Try
            Dim EmpWrdColCount As Long
            EmpWrdColCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            For i As Long = EmpWrdColCount To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = vbFalse Then
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value IsNot DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()
                    End If
                End If
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the workbook, then pivots the active sheet's used range onto a new sheet. The pivot
    ''' takes MonthlyReportCharFld as rows, the sum of MonthlyReportNumFld as data and
    ''' MonthlyReportDateFld as columns, with dates grouped by MonthlyReportResultOption.
    ''' CreateNewSheet and Alignment then run, the pivot sheet is kept or deleted, and the source
    ''' sheet is deleted.
    ''' </summary>
    Private Sub PivotTableMacro()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        ASheetName = CStr(Globals.ThisAddIn.Application.ActiveSheet.Name)
        Globals.ThisAddIn.Application.Sheets(ASheetName).Select()
        Try
            Dim R As Excel.Range

            Dim TableName As String = Nothing
            Dim TabName As String = Nothing
            Dim FName As String = Nothing
            Dim flname As String = Nothing
            Dim PT As String = Nothing

            Try
                ' Both branches assign the same pivot sheet and pivot table names.
                If ASheetName.Length > 28 Then
                    flname = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_NumAnalysis"
                    PT = "3D_NumAnalysis_PT"
                Else
                    PSheetName = "PT_3D_NumAnalysis"
                    PT = "3D_NumAnalysis_PT"
                End If
            Catch ex As Exception
            End Try

            ' Sheets.Add activates the new sheet, so the ActiveSheet rename below applies to the
            ' pivot sheet and not to the source.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(ASheetName))
            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                ' If the name is already taken, a suffix is appended that starts at the current
                ' second and counts up until the name is unused, for example PT_3D_NumAnalysis_42.
                Dim Suffix As Integer = Now.Second
                Do While SheetExists(PSheetName & "_" & Suffix)
                    Suffix += 1
                Loop
                PSheetName = PSheetName & "_" & Suffix
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try

            Globals.ThisAddIn.Application.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            ' The used range is taken from the source sheet before the pivot sheet is activated.
            ' This order makes ActiveSheet.Cells(1, 1) in the next line mean A1 of the pivot
            ' sheet.
            R = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches().Create(Excel.XlPivotTableSourceType.xlDatabase, R).CreatePivotTable(Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), PT)
            ' The three field names must match header names in the source range; otherwise
            ' PivotFields fails and the catch block runs.
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PT).PivotFields(MonthlyReportCharFld)
                .Orientation = Excel.XlPivotFieldOrientation.xlRowField
                .Position = 1
            End With
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PT).PivotFields(MonthlyReportNumFld)
                .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                .Function = Excel.XlConsolidationFunction.xlSum
            End With
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PT).PivotFields(MonthlyReportDateFld)
                .Orientation = Excel.XlPivotFieldOrientation.xlColumnField
                .Position = 1
            End With
            ' Group acts on the current selection, so B2 of the pivot sheet has to hold a date
            ' item of the column field for grouping to apply.
            Globals.ThisAddIn.Application.Range("B2").Select()

            If MonthlyReportResultOption = "Day of Year" Then
                ' The seven Periods flags follow Excel's order: seconds, minutes, hours, days,
                ' months, quarters, years. Day of Year, Weekly (By 7) and Sum of Days (By
                ' MonthlyReportSumOfDays) all group by days. Months, Quarter and Year each set
                ' their own flag. Any other option leaves the dates ungrouped.
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, True, False, False, False})

            ElseIf MonthlyReportResultOption = "Weekly" Then

                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, By:=7, Periods:=New Boolean() {False, False, False, True, False, False, False})

            ElseIf MonthlyReportResultOption = "Months" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, True, False, False})

            ElseIf MonthlyReportResultOption = "Quarter" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, False, True, False})

            ElseIf MonthlyReportResultOption = "Year" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, False, False, False, True})
            ElseIf MonthlyReportResultOption = "Sum of Days" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, By:=MonthlyReportSumOfDays, Periods:=New Boolean() {False, False, False, True, False, False, False})
            End If

            ' Sheets(ResultShtName) is selected afterwards, so CreateNewSheet must leave a sheet
            ' by that name; otherwise the catch block runs.
            Call CreateNewSheet()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The pivot sheet is kept only when MonthlyReportPivotResult equals "True", compared
            ' as text without regard to case.
            If MonthlyReportPivotResult = "True" Then
            Else
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
            End If


            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()

            Call Alignment()
            ' The source sheet is deleted while alerts are still off, so Excel asks no
            ' confirmation.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Delete()
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()

            Call GlobalVariable1.EndProgressBar()
        Catch ex As Exception
            ' On failure the progress bar, alerts and screen updating are reset. The error is
            ' shown, and the pivot and source sheets are left in place.
            Call GlobalVariable1.EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class

' Builds a 3D character-analysis pivot report in Excel from the active sheet. The checkbox handler
' allows the option only when a date field exists, locks output to an Excel sheet and opens the
' Frm_3DMonthlyReports dialog modally. PivotTableMacro saves the workbook and adds a pivot sheet
' after the source sheet. It pivots the character field as rows, the summed numeric field as data
' and the date field as columns, then groups the dates by the chosen period. Finally it calls
' CreateNewSheet and Alignment and deletes the source sheet, and the pivot sheet too unless it is
' to be kept. Text comparison makes the period-name checks below case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.IO

Partial Public Class Frm_CharacterAnalysis
    Inherits System.Windows.Forms.Form

    Private Sub Chk_3DReports_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_3DReports.CheckedChanged
        If Chk_3DReports.Checked = True Then
            ' With no date field the box is unchecked again.
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Chk_3DReports.Checked = False
                Exit Sub
            End If
            ' While 3D reports are on, output is forced to an Excel sheet and both radio buttons
            ' are disabled so the user cannot switch back to the result form.
            Rb_ResultForm.Checked = False
            Rb_ResultForm.Enabled = False
            Rb_ExcelSheet.Checked = True
            Rb_ExcelSheet.Enabled = False
            ExcelSheetLoc_NewWB = "Old_WB"
            Dim Fm As New Frm_3DMonthlyReports
            Fm.ShowDialog()
        ElseIf Chk_3DReports.Checked = False Then
            Rb_ResultForm.Checked = True
            Rb_ResultForm.Enabled = True
            Rb_ExcelSheet.Enabled = True
        End If
    End Sub
    Private Sub EmpCol()
        Try
            Dim LastColumn As Long
            Dim Column As Long
            LastColumn = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            ' Columns are scanned from right to left, so deleting one does not shift the indices
            ' of columns still to be checked.
            For Column = LastColumn To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(Column)) = 0 Then
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, Column).value IsNot DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(Column).EntireColumn.Delete
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub PivotTableMacro()
        ' The workbook is saved before any sheets are added or deleted.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        ASheetName = CStr(Globals.ThisAddIn.Application.ActiveSheet.Name)
        Globals.ThisAddIn.Application.Sheets(ASheetName).Select()

        Dim newRange As Excel.Range
        Try
            Dim PCacheName As String = Nothing
            Dim PTName As String = Nothing
            Dim ASName As String = Nothing
            Dim STName As String = Nothing
            Try
                ' Both branches give PSheetName and STName the same values, so the source sheet's
                ' name length does not change the pivot sheet or table name.
                If ASheetName.Length > 28 Then
                    ASName = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_CharAnalysis"
                    STName = "3D_CharAnalysis_PT"
                Else
                    PSheetName = "PT_3D_CharAnalysis"
                    STName = "3D_CharAnalysis_PT"
                End If
            Catch ex As Exception

            End Try
            ' Alerts are turned off while the sheet is added and renamed, and turned back on after
            ' the rename.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The new sheet is placed after the source sheet and becomes active, so the next lines
            ' rename it through ActiveSheet.
            Globals.ThisAddIn.Application.Sheets.Add( , Globals.ThisAddIn.Application.Sheets(ASheetName))
            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                ' The name is already taken, so a suffix is appended that starts at the current
                ' second and counts up until the name is unused, e.g. "PT_3D_CharAnalysis_42".
                Dim Suffix As Integer = Now.Second
                Do While SheetExists(String.Concat(PSheetName, "_", CStr(Suffix)))
                    Suffix += 1
                Loop
                PSheetName = String.Concat(PSheetName, "_", CStr(Suffix))
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try

            Globals.ThisAddIn.Application.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            ' The whole used range of the source sheet becomes the pivot source data.
            newRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()
            ' The pivot table starts at A1 of the new sheet, and its STName lets the following
            ' blocks look it up again.
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase, SourceData:=newRange).CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=STName)
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(STName)
                With .PivotFields(MonthlyReportCharFld)
                    .Orientation = Excel.XlPivotFieldOrientation.xlRowField
                    .Position = 1
                End With
            End With
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(STName)
                With .PivotFields(MonthlyReportNumFld)
                    .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                    .Function = Excel.XlConsolidationFunction.xlSum
                End With
            End With
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(STName)
                With .PivotFields(MonthlyReportDateFld)
                    .Orientation = Excel.XlPivotFieldOrientation.xlColumnField
                    .Position = 1
                End With
            End With
            ' Group acts on the current selection, so B2 must fall inside the date column field
            ' for the grouping to work.
            Globals.ThisAddIn.Application.Range("B2").Select()
            If MonthlyReportResultOption = "Day of Year" Then
                ' In Excel's Periods array the flags stand for seconds, minutes, hours, days,
                ' months, quarters and years in that order, so only the days flag is set here.
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, Periods:=New Boolean() {False, False, False, True, False, False, False})
            ElseIf MonthlyReportResultOption = "Weekly" Then
                ' Dates are grouped by days in steps of 7, e.g. 1–7 Jan, 8–14 Jan, counted from
                ' the earliest date because Start is True.
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, By:=7, Periods:=New Boolean() {False, False, False, True, False, False, False})
            ElseIf MonthlyReportResultOption = "Months" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, Periods:=New Boolean() {False, False, False, False, True, False, False})
            ElseIf MonthlyReportResultOption = "Quarter" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, Periods:=New Boolean() {False, False, False, False, False, True, False})
            ElseIf MonthlyReportResultOption = "Year" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, Periods:=New Boolean() {False, False, False, False, False, False, True})
            ElseIf MonthlyReportResultOption = "Sum of Days" Then
                ' Days are grouped in steps of MonthlyReportSumOfDays, e.g. a value of 10 gives
                ' ten-day buckets. Any option not matched above leaves the dates ungrouped.
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, By:=MonthlyReportSumOfDays, Periods:=New Boolean() {False, False, False, True, False, False, False})
            End If
            CreateNewSheet()

            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' The pivot sheet is kept only when MonthlyReportPivotResult is "True" and is deleted
            ' otherwise.
            If MonthlyReportPivotResult = "True" Then

            Else
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
            End If

            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            Call Alignment()
            ' The source sheet is deleted once the result sheet is built, and because alerts are
            ' off Excel asks for no confirmation.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Delete()
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()

            EndProgressBar()
        Catch ex As Exception
            ' On any failure the progress bar is closed and alerts and screen updating are turned
            ' back on before the error message is shown.
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class

' Handles option controls for an outlier analysis and builds a period-grouped pivot report in
' Excel. The check-box and radio handlers keep the output choices consistent; turning on 3D
' reports forces Excel-sheet output and opens Frm_3DMonthlyReports. PivotTableMacro saves the
' workbook and adds a sheet after the active one. It pivots the active sheet's used range there,
' groups the date columns by the chosen period, then calls CreateNewSheet and Alignment and
' deletes the source sheet. Option Compare Text makes string tests such as
' MonthlyReportResultOption = "Weekly" case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Runtime.InteropServices.ComTypes
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class FrmAnalysisOutLiers
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Acts only when the button becomes checked, showing the sparkline group and hiding the
    ''' others; unchecking leaves visibility as it was.
    ''' </summary>
    Private Sub rb_SparkLine_CheckedChanged(sender As Object, e As EventArgs) Handles rb_SparkLine.CheckedChanged
        If rb_SparkLine.Checked = True Then
            Grp_Sparklines.Visible = True
            Grp_ChartOptions.Visible = False
            grp_Selworksheet.Visible = False
            Grp_SelPos.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Checking variances also checks count occurrence, but unchecking variances does not clear it.
    ''' </summary>
    Private Sub Chk_Variances_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Variances.CheckedChanged
        If Chk_Variances.Checked = True Then
            Chk_Count_Occurrence.Checked = True
        End If
    End Sub

    Private Sub Rb_ExcelSheet_CheckedChanged(sender As Object, e As EventArgs) Handles Rb_ExcelSheet.CheckedChanged
        ' Chk_3DReports sets Rb_ExcelSheet.Checked itself, so this early exit stops the location
        ' dialog from opening during that change.
        If Chk_3DReports.Checked = True Then Exit Sub
        If Rb_ExcelSheet.Checked = True Then
            ' With both outliers and non-outliers selected, the old workbook is used without
            ' asking for a location.
            If Chk_Outliers.Checked = True And Chk_NonOutliers.Checked = True Then
                ExcelSheetLoc_NewWB = "Old_WB"
            Else
                Dim Criteria As New Frm_ExcelSheet_Location
                Criteria.ShowDialog()
                Criteria.Dispose()

            End If
        ElseIf Rb_ResultForm.Checked = True Then
            'Not applicable
        End If

    End Sub

    Private Sub Btn_QuickTip_Click(sender As Object, e As EventArgs) Handles Btn_QuickTip.Click
        Using Criteria As New Frm_TipOftheDay
            Criteria.ShowDialog()
        End Using

    End Sub

    Private Sub Chk_3DReports_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_3DReports.CheckedChanged
        If Chk_3DReports.Checked = True Then
            ' With no date field, the box is cleared again; that raises this handler a second time
            ' and runs the unchecked branch, which re-enables the result-form choice.
            If gCFDate.Count = 0 Then
                MessageBox.Show("No Date Field Available", "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Chk_3DReports.Checked = False
                Exit Sub
            End If
            ' The box is already checked here, so setting Rb_ExcelSheet.Checked raises its
            ' handler, which exits at once.
            Rb_ResultForm.Checked = False
            Rb_ResultForm.Enabled = False
            Rb_ExcelSheet.Checked = True
            Rb_ExcelSheet.Enabled = False


            ' Set before the dialog opens, so output goes to the current workbook.
            ExcelSheetLoc_NewWB = "Old_WB"
            Dim Criteria As New Frm_3DMonthlyReports
            Criteria.ShowDialog()
        ElseIf Chk_3DReports.Checked = False Then
            Rb_ResultForm.Checked = True
            Rb_ResultForm.Enabled = True
            Rb_ExcelSheet.Enabled = True
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Deletes empty columns of the active sheet, scanning from the used-range column count down to
    ''' 1 so a deletion does not shift columns still to be visited; any error is swallowed.
    ''' </summary>
    Sub EmpCol()
        Try


            Dim lastCol, lCtrCol As Long
            lastCol = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count
            For lCtrCol = lastCol To 1 Step -1
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(lCtrCol)) = 0 Then
                    If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, lCtrCol).value Is DBNull.Value Then Globals.ThisAddIn.Application.ActiveSheet.Columns(lCtrCol).EntireColumn.Delete()
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub
    Private Sub PivotTableMacro()

        ' Saved first because the source sheet is deleted later in this method.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        'Start the transformation
        ASheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Globals.ThisAddIn.Application.Sheets(ASheetName).Select()


        Try


            Dim ACopyRng As Excel.Range

            Dim PName, rName, Pvt_Source, ColFld_1, ColFld_2, RwFld1, RwFld2, FormuleRow As String
            Dim intRws, intCls As Long

            'Even the Analysis Name more than 28 characters
            Try
                ' Both branches set the same sheet and pivot names, so the result does not depend
                ' on the sheet name's length.
                If ASheetName.Length > 28 Then
                    RwFld1 = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_ByNumber"
                    Pvt_Source = "3D_ByNumber_PT"

                Else
                    PSheetName = "PT_3D_ByNumber"
                    Pvt_Source = "3D_ByNumber_PT"
                End If
            Catch ex As Exception

            End Try

            'Create New Sheet
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The added sheet becomes active, which is why the rename that follows goes through
            ' ActiveSheet.
            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(ASheetName))
            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                ' If the name is refused, for example because the sheet already exists, a suffix
                ' is added that starts at the current second and counts up until the name is
                ' unused, as in "PT_3D_ByNumber_37".
                Dim Suffix As Integer = Now.Second
                Do While SheetExists(PSheetName & "_" & Suffix)
                    Suffix += 1
                Loop
                PSheetName = PSheetName & "_" & Suffix
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName

            End Try

            Globals.ThisAddIn.Application.Application.DisplayAlerts = True

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            ' The source sheet must be active here because its used range, taken through
            ' ActiveSheet, is the pivot source.
            ACopyRng = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()


            ' Places the pivot at A1 of the new sheet, with MonthlyReportCharFld as rows,
            ' MonthlyReportDateFld as columns and the sum of MonthlyReportNumFld as the data.
            With Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase,
                                         SourceData:=ACopyRng).CreatePivotTable(
                                                        TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=Pvt_Source)


                'CREATE ROW FIELD
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Pvt_Source).PivotFields(MonthlyReportCharFld)
                    .Orientation = Excel.XlPivotFieldOrientation.xlRowField
                    .Position = 1
                End With

                'count Field

                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Pvt_Source).PivotFields(MonthlyReportNumFld)
                    .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                    .Function = Excel.XlConsolidationFunction.xlSum
                End With

                'CREATE COLUMN FIELD
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Pvt_Source).PivotFields(MonthlyReportDateFld)
                    .Orientation = Excel.XlPivotFieldOrientation.xlColumnField
                    .Position = 1
                End With
            End With

            ' Group works on the selection, so B2 must fall on a date item of the column field in
            ' the pivot placed at A1.
            Globals.ThisAddIn.Application.Range("B2").Select()
            'Group Items
            If MonthlyReportResultOption = "Day of Year" Then
                ' Periods follows Excel's order of seconds, minutes, hours, days, months, quarters
                ' and years; Start and End set to True take the range from the data.
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:={False, False, False, True, False, False, False})

            ElseIf MonthlyReportResultOption = "Weekly" Then
                ' Days grouped By 7 give one column per seven-day span starting at the earliest
                ' date.
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, By:=7, Periods:={False, False, False, True, False, False, False})

            ElseIf MonthlyReportResultOption = "Months" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:={False, False, False, False, True, False, False})
            ElseIf MonthlyReportResultOption = "Quarter" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:={False, False, False, False, False, True, False})
            ElseIf MonthlyReportResultOption = "Year" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:={False, False, False, False, False, False, True})
            ElseIf MonthlyReportResultOption = "Sum of Days" Then
                ' A MonthlyReportSumOfDays of 10, for example, gives one column per ten-day span;
                ' an option matching no branch leaves each date as its own column.
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, By:=MonthlyReportSumOfDays, Periods:={False, False, False, True, False, False, False})
            End If

            CreateNewSheet()

            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' The pivot sheet is kept only when the flag is the string "True"; otherwise it is
            ' deleted with alerts off, so Excel asks no confirmation.
            If MonthlyReportPivotResult = "True" Then

            Else
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
            End If

            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()

            'Format Column
            Alignment()

            ' The source sheet holds the copied data, and it is removed once the result sheet
            ' exists.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Delete()

            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()

            'Result On a Sheet
            EndProgressBar()

        Catch ex As Exception
            ' On any failure, the progress bar is closed and alerts and screen updating are turned
            ' back on before the message appears.
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
End Class

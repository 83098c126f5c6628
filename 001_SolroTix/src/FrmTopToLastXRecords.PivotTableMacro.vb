' Turns the active sheet's data into a pivot table that sums one numeric field by a text field
' across grouped dates. The result sheet is then built by CreateNewSheet and Alignment.
' PivotTableMacro adds a pivot sheet after the source and groups its date columns by the period
' chosen in GlobalVariable1. It then deletes the source sheet, and also the pivot sheet unless
' that result is kept. The class fields ASheetName, PSheetName and ResultShtName link these steps.
' Option Compare Text makes the option string tests case-insensitive.
Option Compare Text

Imports Microsoft.Office

Partial Public Class FrmTopToLastXRecords
    Inherits System.Windows.Forms.Form

    Private Sub EmpCol()
        Try
            Dim TC As Long

            TC = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count

            ' Columns are walked from the last used one down to 1, so deleting a column never
            ' shifts one still to be checked. Any error ends the loop silently.
            For i As Long = TC To 1 Step -1

                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(i)) = 0 Then
                    If Not Globals.ThisAddIn.Application.ActiveSheet.cells(1, i).value Is DBNull.Value Then

                        Globals.ThisAddIn.Application.ActiveSheet.Columns(i).EntireColumn.Delete()
                    End If

                End If

            Next
        Catch ex As Exception

        End Try

    End Sub
    Private Sub PivotTableMacro()

        ' The save happens before the source sheet is deleted at the end, so the saved workbook
        ' still holds that sheet.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        ASheetName = Globals.ThisAddIn.Application.ActiveSheet.Name

        Globals.ThisAddIn.Application.Sheets(ASheetName).Select()

        Try

            Dim Arange As Microsoft.Office.Interop.Excel.Range


            Dim PiovtSheetName As String = vbNullString

            Dim PivotRangeString As String = vbNullString

            Dim TemAName As String = vbNullString

            Dim TemPName As String = vbNullString
            Dim PName As String = vbNullString

            Try


                ' Both branches set the same fixed names. For a 30-character sheet name, TemAName
                ' becomes its first 25 characters.
                If ASheetName.Length > 28 Then

                    TemAName = ASheetName.Substring(0, 25)

                    PSheetName = "PT_3D_TopLast"

                    PName = "3D_TopLast_PT"

                Else

                    PSheetName = "PT_3D_TopLast"

                    PName = "3D_TopLast_PT"

                End If

            Catch EX As Exception

            End Try

            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' The second argument is After, so the new sheet lands right after the source and
            ' becomes active, which the renaming below depends on.
            Globals.ThisAddIn.Application.Sheets.Add(, Globals.ThisAddIn.Application.Sheets(ASheetName))

            Try

                PSheetName = PSheetName

                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName

            Catch ex As Exception

                ' Renaming fails if the name is already taken. At second 7 of the clock, the sheet
                ' becomes PT_3D_TopLast_7.
                PSheetName = PSheetName & "_" & Now.Second

                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName

            End Try

            Globals.ThisAddIn.Application.Application.DisplayAlerts = True

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()

            With Globals.ThisAddIn.Application

                ' The source sheet is active again here, so its used range, headers included,
                ' becomes the pivot source.
                Arange = .ActiveSheet.UsedRange

                Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()


                .ActiveWorkbook.PivotCaches.Create(Microsoft.Office.Interop.Excel.XlPivotTableSourceType.xlDatabase, Arange).CreatePivotTable(.ActiveSheet.Cells(1, 1), PName)

                ' These field names come from GlobalVariable1 and must match source headers. A
                ' missing one raises an error that the outer Catch handles.
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PName).PivotFields(GlobalVariable1.MonthlyReportCharFld)
                    .Orientation = Microsoft.Office.Interop.Excel.XlPivotFieldOrientation.xlRowField
                    .Position = 1
                End With

                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PName).PivotFields(GlobalVariable1.MonthlyReportNumFld)
                    .Orientation = Microsoft.Office.Interop.Excel.XlPivotFieldOrientation.xlDataField
                    .Function = Microsoft.Office.Interop.Excel.XlConsolidationFunction.xlSum
                End With

                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PName).PivotFields(GlobalVariable1.MonthlyReportDateFld)
                    .Orientation = Microsoft.Office.Interop.Excel.XlPivotFieldOrientation.xlColumnField
                    .Position = 1
                End With

            End With

            ' Grouping acts on the selected cell's field. With the table anchored at A1 on the
            ' active pivot sheet, B2 is expected to hold a date item of the column field.
            Globals.ThisAddIn.Application.Range("B2").Select()

            ' Periods flags run seconds, minutes, hours, days, months, quarters, years. Weekly is
            ' days grouped by 7, and Sum of Days uses the chosen day count as By. An unmatched
            ' option leaves dates ungrouped.
            If GlobalVariable1.MonthlyReportResultOption = "Day of Year" Then

                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, _
                    True, False, False, False})

            ElseIf GlobalVariable1.MonthlyReportResultOption = "Weekly" Then

                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, By:=7, Periods:=New Boolean() {False, False, False, _
                    True, False, False, False})

            ElseIf GlobalVariable1.MonthlyReportResultOption = "Months" Then

                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, _
                    False, True, False, False})

            ElseIf GlobalVariable1.MonthlyReportResultOption = "Quarter" Then

                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, _
                    False, False, True, False})

            ElseIf GlobalVariable1.MonthlyReportResultOption = "Year" Then

                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, Periods:=New Boolean() {False, False, False, _
                    False, False, False, True})

            ElseIf GlobalVariable1.MonthlyReportResultOption = "Sum of Days" Then

                Globals.ThisAddIn.Application.Selection.Group(Start:=True, [End]:=True, By:=GlobalVariable1.MonthlyReportSumOfDays, Periods:=New Boolean() {False, False, False, _
                    True, False, False, False})

            End If

            CreateNewSheet()

            ' Alerts are off so the sheet deletions below run without confirmation prompts.
            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' Only the text True, in any case, keeps the pivot sheet.
            If GlobalVariable1.MonthlyReportPivotResult = "True" Then


            Else

                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()


            End If

            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()

            Alignment()

            Globals.ThisAddIn.Application.Sheets(ASheetName).Delete()


            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()


            GlobalVariable1.EndProgressBar()

        Catch ex As Exception

            ' On any failure, the progress bar is closed and alerts and screen updating are turned
            ' back on before the message shows.
            GlobalVariable1.EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True

            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub
End Class

' Builds a date-grouped pivot summary of the active sheet and turns it into a static result sheet.
' PivotTableMacro adds a pivot sheet after the source sheet and builds a pivot from the source's
' used range, with the character field as rows, the sum of the numeric field as values, and the
' date field as columns grouped by the chosen period. It then calls CreateNewSheet, which must run
' while the pivot sheet is active: it copies the pivot into a new sheet as values, drops its top
' row and highlights the grand-total cell. The sheet names ASheetName, PSheetName and
' ResultShtName are shared fields that carry each sheet between the two methods. Afterwards the
' pivot sheet is deleted unless it is to be kept, and the source sheet is deleted too. Option
' Compare Text makes the string tests on the report options case-insensitive.
Option Compare Text
Imports Microsoft.Office.Core
Imports Excel = Microsoft.Office.Interop.Excel
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Drawing.Color
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Button
Imports System.Management
Imports System.Data.OleDb
Imports Microsoft.Win32.TaskScheduler
Imports System.Reflection
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Partial Public Class FrmDataIdentifyDuplicatesNew
    Inherits System.Windows.Forms.Form

    Private Sub PivotTableMacro()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        ASheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Globals.ThisAddIn.Application.Sheets(ASheetName).Select()

        Try
            Dim A As Excel.Range
            Dim ReportFilterFld1, RowFld1, ColFld1, DataFld1 As String
            Dim ColFld2, RowFld2, DataFld2 As String
            Dim LastRowAddress, NewLastRowAddress, PTLastRowNum As String
            Dim RowNum, ColNum As Integer
            Dim SheetName1, firstFewChars, PivotSheet1, PivotName1, PivotSheet2, PivotName2 As String

            Try
                ' Both branches assign the same names, so the pivot sheet and table names do not
                ' depend on the length of the source sheet name.
                If ASheetName.Length > 28 Then
                    firstFewChars = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_IdenDup"
                    PivotName2 = "3D_IdenDup_PT"
                Else
                    PSheetName = "PT_3D_IdenDup"
                    PivotName2 = "3D_IdenDup_PT"
                End If
            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The second argument of Sheets.Add is After, so the new pivot sheet lands right after
            ' the source sheet and becomes the active sheet that the rename below acts on.
            Globals.ThisAddIn.Application.Sheets.Add(System.Reflection.Missing.Value, Globals.ThisAddIn.Application.Sheets(ASheetName), System.Reflection.Missing.Value, System.Reflection.Missing.Value)
            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                ' If the name is taken, a suffix is appended that starts at the current second and
                ' counts up until the name is unused, e.g. "PT_3D_IdenDup_42".
                Dim Suffix As Integer = Now.Second
                Do While SheetExists(PSheetName & "_" & Suffix)
                    Suffix += 1
                Loop
                PSheetName = PSheetName & "_" & Suffix
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try
            Globals.ThisAddIn.Application.Application.DisplayAlerts = True

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            ' The source sheet's used range, headers included, is the pivot source. Its header row
            ' must contain the field names held in GlobalVariable1, or the PivotFields lookups
            ' below fail into the outer Catch.
            A = Globals.ThisAddIn.Application.ActiveSheet.UsedRange 'whole data sheet with row and column heading

            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()

            ' The table is placed at A1 of the pivot sheet under PivotName2. The following With
            ' blocks find it by that name on the active sheet, so the pivot sheet has to stay
            ' active until grouping is done.
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches().Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase, SourceData:=A, Version:=System.Reflection.Missing.Value).CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=PivotName2, DefaultVersion:=System.Reflection.Missing.Value)

            ' **************************************  For Rows   ***************************************** '
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotName2).PivotFields(GlobalVariable1.MonthlyReportCharFld)
                .Orientation = Excel.XlPivotFieldOrientation.xlRowField
                .Position = 1
            End With

            ' ******************************************* For Values   ************************************** '
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotName2).PivotFields(GlobalVariable1.MonthlyReportNumFld)
                .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                .Function = Excel.XlConsolidationFunction.xlSum
            End With

            ' ********************************************* For Column Table   ********************************************** '
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotName2).PivotFields(GlobalVariable1.MonthlyReportDateFld)
                .Orientation = Excel.XlPivotFieldOrientation.xlColumnField
                .Position = 1
            End With

            ' With the table at A1, one data field and one column field, B2 holds the first date
            ' item of the column field. Grouping that cell groups the whole date field, and
            ' Start/End True let Excel take the range from the data.
            Globals.ThisAddIn.Application.Range("B2").Select()
            If GlobalVariable1.MonthlyReportResultOption = "Day of Year" Then
                ' The seven Periods flags follow Excel's order: seconds, minutes, hours, days,
                ' months, quarters, years. Here only days is set, and with no By each date forms
                ' its own one-day group.
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, Periods:=New Boolean() {False, False, False, True, False, False, False})  '----------------Group Selected Items--------------------
            ElseIf GlobalVariable1.MonthlyReportResultOption = "Weekly" Then
                ' Days grouped with By 7, so dates fall into seven-day buckets counted from the
                ' first date.
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, By:=7, Periods:=New Boolean() {False, False, False, True, False, False, False})  '----------------Group Selected Items--------------------
            ElseIf GlobalVariable1.MonthlyReportResultOption = "Months" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, Periods:=New Boolean() {False, False, False, False, True, False, False})  '----------------Group Selected Items--------------------
            ElseIf GlobalVariable1.MonthlyReportResultOption = "Quarter" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, Periods:=New Boolean() {False, False, False, False, False, True, False})  '----------------Group Selected Items--------------------
            ElseIf GlobalVariable1.MonthlyReportResultOption = "Year" Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, Periods:=New Boolean() {False, False, False, False, False, False, True}) '----------------Group Selected Items--------------------
            ElseIf GlobalVariable1.MonthlyReportResultOption = "Sum of Days" Then
                ' Same as Weekly but with a user-chosen bucket size. For example, a value of 10
                ' gives ten-day columns. An option matching no branch leaves the dates ungrouped.
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, By:=GlobalVariable1.MonthlyReportSumOfDays, Periods:=New Boolean() {False, False, False, True, False, False, False})  '----------------Group Selected Items--------------------
            End If

            ' Runs while the pivot sheet is still active, because CreateNewSheet copies the active
            ' sheet's used range.
            CreateNewSheet()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The empty Then branch keeps the pivot sheet only when the option is the text "True".
            ' Any other value deletes it, silently, since alerts are off.
            If GlobalVariable1.MonthlyReportPivotResult = "True" Then
            Else
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
            End If
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            Call Alignment()
            ' The source sheet is deleted without a prompt, so only the result sheet, and the
            ' pivot sheet if kept, remain.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Delete()
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            GlobalVariable1.EndProgressBar()
        Catch ex As Exception
            ' A failure can leave alerts and screen updating switched off, so both are turned back
            ' on before the error is shown.
            GlobalVariable1.EndProgressBar()

            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub CreateNewSheet()
        ' Reads the used range of whichever sheet is active. The caller guarantees that this is
        ' the pivot sheet.
        Dim SelAdd As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        Globals.ThisAddIn.Application.ActiveSheet.Range(SelAdd).Select()

        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(, Excel.Constants.xlBoth)
        ' The result sheet is added after the pivot sheet and becomes active. Its A1 stays
        ' selected, so the paste below lands at A1.
        Globals.ThisAddIn.Application.Sheets.Add(System.Reflection.Missing.Value, Globals.ThisAddIn.Application.Sheets(PSheetName), System.Reflection.Missing.Value, System.Reflection.Missing.Value)
        Try
            ResultShtName = "3D_IdentifyDuplicates"
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            ' Uses the same second-based suffix search as the pivot sheet naming, here for
            ' "3D_IdentifyDuplicates".
            Dim Suffix As Integer = Now.Second
            Do While SheetExists("3D_IdentifyDuplicates_" & Suffix)
                Suffix += 1
            Loop
            ResultShtName = "3D_IdentifyDuplicates_" & Suffix
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try

        ' The first paste brings formats and the second overwrites the contents with plain values,
        ' so the result no longer depends on the pivot sheet, which may be deleted later.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAllUsingSourceTheme, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()


        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.CutCopyMode = False
        ' Removes the pivot's top row, so the table's remaining header rows start at row 1.
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)

        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Dim LastRowNum As String = Nothing
        Dim UsedRangeAdd As String = Nothing

        ' Because the pasted data starts at A1, the row count of the used range equals the last
        ' row number. That row is the pivot's grand-total row. For example, 15 used rows means row
        ' 15.
        LastRowNum = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
        UsedRangeAdd = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        UsedRangeAdd = Split(UsedRangeAdd, ":")(1)
        UsedRangeAdd = UsedRangeAdd.Replace("$", "")
        UsedRangeAdd = GlobalVariable1.REMOVEALPHA(UsedRangeAdd)
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' Only column A of the last row is selected, so the bold font and fill that follow apply
        ' to that single label cell.
        Globals.ThisAddIn.Application.Cells(LastRowNum, 1).Select()
        With Globals.ThisAddIn.Application.Selection.Font
            .Bold = True
        End With
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select()
        ' The colored tab marks the result sheet, and the workbook is saved once more with the
        ' final formatting.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
    End Sub
End Class

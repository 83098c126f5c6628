' Summarises the active worksheet with an Excel pivot table and turns the result into a
' values-only sheet. PivotTableMacro adds a sheet after the source, builds a pivot from the
' source's used range, sums the numeric field by the character field (rows) and date field
' (columns), and groups the dates by the chosen option. CreateNewSheet then copies the pivot onto
' a further new sheet as values and highlights one cell. The form-level names ASheetName,
' PSheetName and ResultShtName carry sheet identities between the two, so CreateNewSheet must run
' while the pivot sheet is active. Option Compare Text makes every string test below
' case-insensitive.
Option Compare Text
Imports Microsoft.Win32
Imports System.IO
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports SolroTix.GlobalVariable1
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Partial Public Class Frm_ExceptionReport
    Inherits System.Windows.Forms.Form

    Private Sub PivotTableMacro()
        ' Saving first means the workbook on disk holds the source data before the source sheet is
        ' deleted at the end.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        ASheetName = Globals.ThisAddIn.Application.ActiveSheet.Name
        Globals.ThisAddIn.Application.Sheets(ASheetName).Select()

        Try
            Dim SrcData As Excel.Range
            Dim Fld1 As String = Nothing
            Dim Fld_1 As String = Nothing
            Dim Period As String = Nothing
            Dim NA As String = Nothing
            Dim PivotName As String = Nothing
            Try

                ' Whatever the length of the source sheet name, the pivot sheet and pivot table
                ' names come out the same.
                If (ASheetName.Length > 28) Then
                    NA = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_Exception"
                    PivotName = "3D_Exception_PT"
                Else
                    PSheetName = "PT_3D_Exception"
                    PivotName = "3D_Exception_PT"
                End If
            Catch ex As Exception

            End Try

            ' Alerts stay off across the add and rename so Excel shows no prompts.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The added sheet becomes the active sheet, which is what the rename below relies on.
            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(ASheetName))

            ' If a sheet of this name already exists, the rename throws and a suffix is appended
            ' instead that starts at the current second and counts up until the name is unused,
            ' for example "PT_3D_Exception_42".
            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                Dim Suffix As Integer = Now.Second
                Do While SheetExists(PSheetName & "_" & Suffix)
                    Suffix += 1
                Loop
                PSheetName = (PSheetName & "_" & Suffix).ToString
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try

            Globals.ThisAddIn.Application.Application.DisplayAlerts = True
            ' UsedRange is read from the active sheet, so the source must be reactivated to
            ' capture it; its first row supplies the pivot's field names.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            SrcData = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()
            ' The pivot is anchored at A1 under PivotName, and every PivotFields lookup below
            ' finds it by that name.
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches().Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase, SourceData:=SrcData).CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=PivotName)

            ' Appending "" turns a Nothing setting into an empty string; each field name must
            ' match a header in the source range.
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotName).PivotFields(GlobalVariable1.MonthlyReportCharFld & "")
                .Orientation = Excel.XlPivotFieldOrientation.xlRowField
                .Position = 1
            End With

            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotName).PivotFields(GlobalVariable1.MonthlyReportNumFld & "")
                .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                .Function = Excel.XlConsolidationFunction.xlSum
            End With

            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(PivotName).PivotFields(GlobalVariable1.MonthlyReportDateFld & "")
                .Orientation = Excel.XlPivotFieldOrientation.xlColumnField
                .Position = 1
            End With

            ' Group acts on the field of the selected cell, so B2 is expected to fall on a date
            ' item of the column field.
            Globals.ThisAddIn.Application.Range("B2").Select()
            ' The Periods array flags seconds, minutes, hours, days, months, quarters and years in
            ' that order. "Weekly" is days taken seven at a time. "Sum of Days" uses the
            ' configured day count. An unmatched option leaves the dates ungrouped.
            If (GlobalVariable1.MonthlyReportResultOption = "Day of Year") Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, Periods:={False, False, False, True, False, False, False})
            ElseIf (GlobalVariable1.MonthlyReportResultOption = "Weekly") Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, By:=7, Periods:={False, False, False, True, False, False, False})
            ElseIf (GlobalVariable1.MonthlyReportResultOption = "Months") Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, Periods:={False, False, False, False, True, False, False})
            ElseIf (GlobalVariable1.MonthlyReportResultOption = "Quarter") Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, Periods:={False, False, False, False, False, True, False})
            ElseIf (GlobalVariable1.MonthlyReportResultOption = "Year") Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, Periods:={False, False, False, False, False, False, True})
            ElseIf (GlobalVariable1.MonthlyReportResultOption = "Sum of Days") Then
                Globals.ThisAddIn.Application.Selection.Group(Start:=True, End:=True, By:=GlobalVariable1.MonthlyReportSumOfDays, Periods:={False, False, False, True, False, False, False})
            End If

            ' CreateNewSheet copies from the pivot sheet, which is still active here.
            CreateNewSheet()

            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The pivot sheet is kept only when the setting equals "True", in any letter case.
            If (GlobalVariable1.MonthlyReportPivotResult = "True") Then

            Else
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
            End If

            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            Alignment()
            ' The source sheet is removed even when the pivot is kept. Alerts are still off, so no
            ' confirmation appears.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Delete()
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            GlobalVariable1.EndProgressBar()
        Catch ex As Exception
            GlobalVariable1.EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateNewSheet()
        ' The whole used range of the pivot sheet is copied.
        Dim Val As String = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
        Globals.ThisAddIn.Application.ActiveSheet.Range(Val).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs(Position:=Excel.Constants.xlBoth)
        ' The new sheet is placed right after the pivot sheet and becomes active, so the paste
        ' below lands on it.
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(PSheetName))
        Try
            ResultShtName = "3D_Exception"
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            Dim Suffix As Integer = Now.Second
            Do While SheetExists("3D_Exception_" & Suffix)
                Suffix += 1
            Loop
            ResultShtName = ("3D_Exception_" & Suffix).ToString
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try
        ' The first paste brings formats. The second overwrites the cells with plain values, so
        ' the result no longer depends on the pivot.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteAllUsingSourceTheme, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=Excel.XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        ' Row 1 is deleted and the rest shift up. Clearing cut-copy mode first ends the copy
        ' marquee.
        Globals.ThisAddIn.Application.Rows("1:1").Select()
        Globals.ThisAddIn.Application.CutCopyMode = False

        Globals.ThisAddIn.Application.Selection.Delete(Shift:=Excel.XlDirection.xlUp)

        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Dim ColCount, RowCount As String
        ColCount = Nothing
        ' Despite its name, ColCount holds the used range's row count. For A1:F20 it is 20, so
        ' cell A20, the first cell of the last used row, is the one formatted.
        ColCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count()
        ' For an address of "$A$1:$F$20", taking the part after the colon and dropping the dollar
        ' signs gives "F20" before REMOVEALPHA is applied.
        RowCount = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address()
        RowCount = Split(RowCount, ":")(1)
        RowCount = RowCount.Replace("$", "")
        RowCount = GlobalVariable1.REMOVEALPHA(RowCount)
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.Cells(ColCount, 1).Select()
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        ' Only the single selected cell gets the yellow fill (65535 is RGB 255,255,0).
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select()
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        ' Saving again makes the finished result sheet part of the saved workbook.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
    End Sub

End Class

' Adds a weekday column to the active sheet, builds a pivot table from that sheet and passes it on
' to produce the Day of Week results. The source sheet gets a header from CheckListOfFieldName and
' a WEEKDAY formula filled down, and the workbook is saved. A pivot sheet is then inserted before
' ASheetName. The pivot table uses the Ary_GrpByFld fields as rows, the checked summary fields as
' sums and the weekday column as columns. After CreateNewSheet, the pivot sheet is either kept in
' Ary_NewSheets or deleted, depending on Chk_PivotResults.
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Tools.Excel
Imports Microsoft.Office.Tools.Excel.Extensions
Imports WINCER_PF

Partial Public Class Frm_MIS_3D
    Inherits System.Windows.Forms.Form

    '-----------------------------------------------------------------------------------------
    Private Sub MIS_DayOfWeek()
        Dim NewFlds As String = Nothing
        Dim NewPSheet As Object = Nothing
        Try
            Dim LastRow As Object
            ' This row count is where the formula fill ends, so column 1 must hold a value in
            ' every row up to it.
            LastRow = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count
            Dim MacroCol As String = "DayOfWeek"
            NewFlds = CheckListOfFieldName(MacroCol & "_1")
            ' The new header goes one column past the order fields plus ExtraColCount, so it lands
            ' right after the existing data.
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1 + ExtraColCount).Value = NewFlds
            Globals.ThisAddIn.Application.ActiveSheet.Cells(1, gCFOrderFields.Count + 1 + ExtraColCount).Select()

            Dim NewCol As String
            NewCol = Globals.ThisAddIn.Application.Selection.Address
            ' The result is joined with row numbers below to build range addresses in the new
            ' column.
            NewCol = REMOVEALPHA(NewCol)

            Globals.ThisAddIn.Application.Range(NewCol & "2").Select()

            ' The relative offset equals the new column's index minus one, so it always points at
            ' column 1 of the same row. For example, with 5 order fields and ExtraColCount 1, the
            ' formula sits in column 7 and reads RC[-6]. WEEKDAY type 1 gives 1 for Sunday through
            ' 7 for Saturday.
            Globals.ThisAddIn.Application.ActiveCell.FormulaR1C1 = "=WEEKDAY(RC[-" & gCFOrderFields.Count + ExtraColCount & "],1)"
            Globals.ThisAddIn.Application.Range(NewCol & "2").Select()

            Globals.ThisAddIn.Application.Selection.AutoFill(Destination:=Globals.ThisAddIn.Application.Range(NewCol + "2:" & NewCol & "" & LastRow & ""))
            Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        Catch ex As Exception
            ' A failure here stops the method before the progress display starts, and no pivot
            ' sheet has been made yet.
            System.Windows.Forms.MessageBox.Show("MIS-3D Day of Week results could not be created: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        processThread.Show("Loading MIS-3D Day Of Week Results...Please wait...")
        Try
            Dim CurrentDateRange As Range
            Dim Str_RowFld As String = Nothing
            Dim Str_ColFld As String = Nothing
            Dim Str_SummaryFld As String = Nothing
            Str_RowFld = Cbo_PrimaryFld.SelectedItem
            Str_ColFld = Cbo_DateFld.SelectedItem

            Dim TempSheetName As String = Nothing
            Dim TempPTName As String = Nothing

            Try
                ' Both branches give the same pivot sheet and table names. Only the long-name
                ' branch sets TempSheetName.
                If ASheetName.Length > 28 Then
                    TempSheetName = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_DOW"
                    TempPTName = "3D_DOW_PT"
                Else
                    PSheetName = "PT_3D_DOW"
                    TempPTName = "3D_DOW_PT"
                End If
            Catch ex As Exception
                Exit Try
            End Try

            Globals.ThisAddIn.Application.DisplayAlerts = False
            Try
                ' The added sheet becomes the active sheet, which the rename below relies on. It
                ' is kept in NewPSheet so the outer Catch can delete it.
                NewPSheet = Globals.ThisAddIn.Application.Sheets.Add(Before:=Globals.ThisAddIn.Application.Sheets(ASheetName))
            Catch ex As Exception
            End Try

            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                ' A sheet name already in use makes the rename throw, and the retry appends a
                ' suffix that starts at the current second and counts up until the name is unused,
                ' as in PT_3D_DOW_37.
                Dim Suffix As Integer = Now.Second
                Do While SheetExists(PSheetName & "_" & Suffix)
                    Suffix += 1
                Loop
                PSheetName = PSheetName & "_" & Suffix
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try
            Globals.ThisAddIn.Application.Application.DisplayAlerts = True

            ' The used range is read after the weekday column was filled, so the pivot source
            ' includes that column under NewFlds.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            CurrentDateRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=XlPivotTableSourceType.xlDatabase, SourceData:=CurrentDateRange).CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=TempPTName)

            ' Row fields take positions in the order of Ary_GrpByFld, starting at 1.
            For i = 0 To Ary_GrpByFld.Count - 1
                Str_RowFld = Ary_GrpByFld.Item(i).ToString()

                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(TempPTName).PivotFields(Str_RowFld)
                    .Orientation = Microsoft.Office.Interop.Excel.XlPivotFieldOrientation.xlRowField
                    .Position = i + 1
                End With
            Next


            For Tempc = 0 To Chk_SummarizedFlds.CheckedItems.Count - 1
                Str_SummaryFld = Chk_SummarizedFlds.CheckedItems.Item(Tempc).ToString

                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(TempPTName).PivotFields(Str_SummaryFld)
                    .Orientation = Microsoft.Office.Interop.Excel.XlPivotFieldOrientation.xlDataField
                    ' Each checked summary field is added as a Sum data field, in checked order.
                    .Function = Microsoft.Office.Interop.Excel.XlConsolidationFunction.xlSum
                    .Position = Tempc + 1
                End With
            Next

            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(TempPTName).PivotFields(NewFlds)
                .Orientation = Microsoft.Office.Interop.Excel.XlPivotFieldOrientation.xlColumnField
                If Chk_SummarizedFlds.CheckedItems.Count = 1 Then
                    .Position = 1
                Else
                    .Position = 2
                End If
            End With


            DisplayOption = "MIS_3D_DayOfWeek"

            ' DisplayOption is set first, ahead of the CreateNewSheet call.
            CreateNewSheet()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The pivot sheet is either listed for later use in both lists or deleted right away.
            If Chk_PivotResults.Checked = True Then
                Ary_NewSheets.Add(PSheetName)
                Ary_NewSheetsDel.Add(PSheetName)
            ElseIf Chk_PivotResults.Checked = False Then
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
            End If
            NewPSheet = Nothing

            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()

            Alignment()
            If Chk_SummarizedFlds.CheckedItems.Count = 1 Then
                Globals.ThisAddIn.Application.Rows("1:1").Select()
            Else
                Globals.ThisAddIn.Application.Rows("2:2").Select()
            End If
            ColName_Renaming()

            EndProgressBar()

        Catch ex As Exception
            ' Cleanup removes the inserted pivot sheet with alerts suppressed, then restores
            ' alerts and screen updating before showing the error.
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            If NewPSheet IsNot Nothing Then NewPSheet.Delete()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            System.Windows.Forms.MessageBox.Show("MIS-3D Day of Week results could not be created: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Try
        End Try

    End Sub


End Class

' Builds an aging stratification report in Excel from the data sheet named by ASheetName.
' PivotTableMacro saves the workbook and adds a sheet. It builds a pivot table over the data
' sheet's used range, with "Range" and any checked fields as rows, "Monthly" as columns and summed
' date-difference fields as data. CreateNewSheet then turns that pivot output into a static,
' formatted result sheet. The methods share the form fields ASheetName, PSheetName and
' ResultShtName, which must be set in that order. The data sheet is deleted at the end, and the
' pivot sheet too unless it is kept.
Option Compare Text
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Partial Public Class FrmStratifyAgingTwoFlds
    Inherits System.Windows.Forms.Form

    '===========================================================================================================
    Private Sub EmpCol()
        Try
            ' Walks from the used-range column count down to 1, so a deleted column never shifts a
            ' column still waiting to be checked.
            For colmn As Long = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Columns.Count To 1 Step -1
                ' A column is deleted only when CountA finds it empty and its top cell value is
                ' not DBNull; any error ends the loop silently.
                If Globals.ThisAddIn.Application.WorksheetFunction.CountA(Globals.ThisAddIn.Application.ActiveSheet.Columns(colmn)) = 0 Then
                    If Globals.ThisAddIn.Application.ActiveSheet.cells(1, colmn).value IsNot DBNull.Value Then
                        Globals.ThisAddIn.Application.ActiveSheet.Columns(colmn).EntireColumn.Delete()
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    '============================================================================================================
    Private Sub PivotTableMacro()
        ' The workbook is saved before anything is changed, so the saved copy still holds the
        ' original data sheet, which is deleted further down.
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
        Globals.ThisAddIn.Application.Sheets(ASheetName).Select()
        Try
            Dim rngData As Excel.Range
            Dim PivotTable5Name As String = Nothing
            Dim Pivotsheetnam As String = Nothing
            Dim Rslt_PivotsheetnamVAL As String = Nothing
            Dim ASheetNameVAL As String = Nothing
            Dim rsltresutsheet As String = Nothing
            Try
                ' Both branches set the same pivot sheet and table names; only names longer than
                ' 28 characters also get a 25-character copy in ASheetNameVAL.
                If ASheetName.Length > 28 Then '25 + 3 ("_PT")
                    ASheetNameVAL = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_AgingTwoFlds"
                    rsltresutsheet = "3D_AgingTwoFlds_PT"
                Else
                    PSheetName = "PT_3D_AgingTwoFlds"
                    rsltresutsheet = "3D_AgingTwoFlds_PT"
                End If
            Catch ex As Exception

            End Try
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' The added sheet becomes the active sheet, which is why it can be renamed through
            ' ActiveSheet below.
            Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(ASheetName))
            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                ' If the name is rejected, for example because a sheet already has it, the current
                ' second is appended, giving a name such as "PT_3D_AgingTwoFlds_42".
                PSheetName = PSheetName & "_" & Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try
            Globals.ThisAddIn.Application.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            ' The source sheet's used range becomes the pivot source, so its first row must hold
            ' the field names used below.
            rngData = Globals.ThisAddIn.Application.ActiveSheet.UsedRange
            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()
            ' The pivot table is placed at A1 of the new sheet and named with rsltresutsheet, the
            ' name every later PivotFields lookup uses.
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase, SourceData:=rngData).CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=rsltresutsheet)
            ' The source needs columns named Range, Sum_Compute_DateDiff and Monthly. A missing
            ' one throws into the outer handler, which shows the error message.
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(rsltresutsheet).PivotFields("Range")
                .Orientation = XlPivotFieldOrientation.xlRowField
                .Position = 1
            End With

            ' The count field is added before the sum field, so when both are present the count
            ' comes first in the data area.
            If Chk_DisplayCount.Checked = True Then
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(rsltresutsheet).PivotFields("Count_Compute_DateDiff")
                    .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                    .Function = XlConsolidationFunction.xlSum
                End With
            End If

            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(rsltresutsheet).PivotFields("Sum_Compute_DateDiff")
                .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                .Function = XlConsolidationFunction.xlSum
            End With
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(rsltresutsheet).PivotFields("Monthly")
                .Orientation = Excel.XlPivotFieldOrientation.xlColumnField
                .Position = 1
            End With

            Try
                If lstGrpSelFlds.CheckedItems.Count = 0 Then
                Else
                    ' Checked fields follow "Range" in checked order. With three checked, they
                    ' take row positions 2, 3 and 4. An error stops the loop but keeps the fields
                    ' already placed.
                    For i As Integer = 0 To lstGrpSelFlds.CheckedItems.Count - 1
                        Dim TestrngRow As String = ""
                        TestrngRow = lstGrpSelFlds.CheckedItems.Item(i).ToString
                        With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(rsltresutsheet).PivotFields(TestrngRow)
                            .Orientation = Excel.XlPivotFieldOrientation.xlRowField
                            .Position = 2 + i
                        End With
                    Next
                End If
            Catch ex As Exception
            End Try

            ' Relies on the pivot sheet still being active, since CreateNewSheet copies the active
            ' sheet's used range.
            CreateNewSheet()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            If Chk_PivotResults.Checked = True Then
            Else
                ' With alerts off, the pivot sheet is removed without a confirmation prompt.
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
            End If
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            Alignment()
            ' The source data sheet is deleted only after the result sheet exists.
            Globals.ThisAddIn.Application.Sheets(ASheetName).Delete()
            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()
            EndProgressBar()
        Catch ex As Exception
            ' Restores alerts and screen updating so the user is not left without them after an
            ' error.
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show(ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '===================================================================================================================================

    Private Sub CreateNewSheet()
        Dim CopiedRange As String
        Dim LastRow As String
        ' The pivot sheet's whole used range is copied; the new sheet added next is where it is
        ' pasted.
        CopiedRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address
        Globals.ThisAddIn.Application.ActiveSheet.Range(CopiedRange).Select()
        Globals.ThisAddIn.Application.Selection.Copy()
        Globals.ThisAddIn.Application.ActiveWindow.ScrollWorkbookTabs()   '"Click to make the visible select menu border apper"
        ' The result sheet is placed after the pivot sheet and becomes active with A1 selected, so
        ' the paste lands at A1.
        Globals.ThisAddIn.Application.Sheets.Add(After:=Globals.ThisAddIn.Application.Sheets(PSheetName))
        Try
            ResultShtName = "3D_AgingTwoFldsStratify"
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        Catch ex As Exception
            ResultShtName = "3D_AgingTwoFldsStratify" & "_" & Now.Second
            Globals.ThisAddIn.Application.ActiveSheet.Name = ResultShtName
        End Try
        ' Pasting everything first keeps the pivot's formatting. The values-only paste that
        ' follows replaces the pivot structure with plain cell values.
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteAllUsingSourceTheme, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        Globals.ThisAddIn.Application.Selection.PasteSpecial(Paste:=XlPasteType.xlPasteValues, Operation:=Excel.Constants.xlNone, SkipBlanks:=False, Transpose:=False)
        ''===============================================================================''
        ''-------------Step-4 Autofit when used as a Fixed Template--------------------''
        Globals.ThisAddIn.Application.Cells.Select()
        Globals.ThisAddIn.Application.Cells.EntireColumn.AutoFit()
        Globals.ThisAddIn.Application.Rows("1:1").Select()

        Globals.ThisAddIn.Application.CutCopyMode = False

        ' Removes the first pasted row and moves the rest of the table up by one row.
        Globals.ThisAddIn.Application.Selection.Delete(Shift:=XlDirection.xlUp)

        Globals.ThisAddIn.Application.Range("A1").Select() 'Click to remove the visible moving borders
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()

        ''==========================================================================================
        ''-----------------STEP-11 Make Bold and back ground color Yellow for the Header row -------

        Dim CountRange As String = Nothing
        ' After the paste and the row delete, the used range starts at row 1. Its row count is
        ' therefore the last row's number: 15 rows means A15 is highlighted.
        CountRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Rows.Count

        Dim AddressRange As String = Nothing
        AddressRange = Globals.ThisAddIn.Application.ActiveSheet.UsedRange.Address

        ' Keeps the bottom-right corner of the used-range address: "$A$1:$F$15" becomes "$F$15",
        ' then "F15", before REMOVEALPHA is applied.
        AddressRange = Split(AddressRange, ":")(1)
        AddressRange = AddressRange.Replace("$", "")
        AddressRange = REMOVEALPHA(AddressRange)

        Globals.ThisAddIn.Application.Range("A1").Select() 'Click to remove the visible moving borders
        ' Only column A of the last row is made bold and yellow (color 65535), not the whole row.
        Globals.ThisAddIn.Application.Cells(CountRange, 1).Select()
        Globals.ThisAddIn.Application.Selection.Font.Bold = True
        With Globals.ThisAddIn.Application.Selection.Interior
            .Pattern = Excel.Constants.xlBoth
            .PatternColorIndex = Excel.Constants.xlAutomatic
            .Color = 65535
            .TintAndShade = 0
            .PatternTintAndShade = 0
        End With
        Globals.ThisAddIn.Application.Range("A1").Select() 'Click to remove the visible moving borders

        ' The tab color marks the result sheet among the workbook's other tabs.
        Globals.ThisAddIn.Application.ActiveSheet.Tab.ColorIndex = 33
        '========================================================
        Globals.ThisAddIn.Application.ActiveWorkbook.Save()
    End Sub

End Class

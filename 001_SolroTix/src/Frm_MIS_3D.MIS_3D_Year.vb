' Builds MIS-3D yearly and weekly summaries in Excel by copying the used range of the source sheet
' ASheetName into a pivot table on a new sheet. Both methods follow the same steps: add and name a
' pivot sheet, create the pivot cache and table, and place the group-by fields as rows, the
' checked fields as sums and the date field as columns. They then group the dates and hand off to
' CreateNewSheet, with DisplayOption set first. The only difference is the grouping period, one
' per year or seven-day blocks. They share form state with the rest of the class: PSheetName, the
' field lists, the date bounds, ResultShtName and the sheet-tracking lists.
Imports System.Reflection
Imports Microsoft.Office.Interop
Imports WINCER_PF
Partial Public Class Frm_MIS_3D
    Inherits System.Windows.Forms.Form

    Private Sub MIS_3D_Year()
        ' The progress window opened here is closed by EndProgressBar on both the success path and
        ' the failure path.
        processThread.Show("Loading MIS-3D Yearly Results...Please wait...")
        ' Holds the added sheet so the Catch block can delete it; it stays Nothing until
        ' Sheets.Add succeeds.
        Dim NewPSheet As Object = Nothing
        Try

            Dim PTRngName As Excel.Range

            Dim PTFieldname As String = Nothing
            Dim PTCNField As String = Nothing
            Dim PTValuesfld As String = Nothing
            PTFieldname = Cbo_PrimaryFld.SelectedItem
            PTCNField = Cbo_DateFld.SelectedItem

            Dim Txt_PTName As String = Nothing
            Dim Txt_PT As String = Nothing
            Try
                If ASheetName.Length > 28 Then
                    Txt_PTName = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_Year"
                    Txt_PT = "3D_Year_PT"
                Else
                    PSheetName = "PT_3D_Year"
                    Txt_PT = "3D_Year_PT"
                End If
            Catch ex As Exception
            End Try

            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' The pivot sheet is inserted after the source sheet and becomes the active sheet,
            ' which the rename below relies on.
            NewPSheet = Globals.ThisAddIn.Application.Sheets.Add(Missing.Value, Globals.ThisAddIn.Application.Sheets(ASheetName), Missing.Value, Missing.Value)

            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                ' If the fixed name is already taken, the current clock second is appended and the
                ' rename is retried, giving for example PT_3D_Year_42. A second collision is
                ' caught by the outer handler.
                PSheetName = PSheetName & "_" & Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try

            Globals.ThisAddIn.Application.Application.DisplayAlerts = True

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            ' The source range is captured only after the source sheet is reactivated, because
            ' UsedRange is read from ActiveSheet.
            PTRngName = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

            '++++++++ PIVOT TABLE SHEET +++++++++++
            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()
            ' The pivot table is anchored at A1 of the new sheet, so the fixed cells B2 and B3
            ' used below are counted from that corner.
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase, SourceData:=PTRngName) _
                .CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=Txt_PT)

            Dim i As Integer
            'From Group by fields
            For i = 0 To Ary_GrpByFld.Count - 1
                PTFieldname = Ary_GrpByFld.Item(i).ToString
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Txt_PT).PivotFields(PTFieldname)
                    .Orientation = Excel.XlPivotFieldOrientation.xlRowField
                    .Position = i + 1
                End With
            Next

            'From Summarized Fields
            For i = 0 To Chk_SummarizedFlds.CheckedItems.Count - 1
                PTValuesfld = Chk_SummarizedFlds.CheckedItems(i).ToString
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Txt_PT).PivotFields(PTValuesfld)
                    .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                    .Function = Excel.XlConsolidationFunction.xlSum
                    .Position = i + 1
                End With
            Next

            'CountNumber Field
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Txt_PT).PivotFields(PTCNField)
                .Orientation = Excel.XlPivotFieldOrientation.xlColumnField
                ' With exactly one summed field the date column field is given position 1; with
                ' two or more it is given position 2.
                If Chk_SummarizedFlds.CheckedItems.Count = 1 Then
                    .Position = 1
                Else
                    .Position = 2
                End If
            End With

            ' The selected cell must lie on the date field, since Selection.Group below acts on
            ' the field of the selected cell. The code expects that cell one row lower, at B3,
            ' when more than one field is summed.
            If Chk_SummarizedFlds.CheckedItems.Count = 1 Then
                Globals.ThisAddIn.Application.Range("B2").Select()
            Else
                Globals.ThisAddIn.Application.Range("B3").Select()
            End If

            ' Only the last Periods flag is set, and in Excel's order (seconds, minutes, hours,
            ' days, months, quarters, years) that flag means years. The dates are limited to
            ' StartingDateValue through EndingDateValue.
            Globals.ThisAddIn.Application.Selection.Group(Start:=StartingDateValue, End:=EndingDateValue, Periods:=New Boolean() {False, False, False, False, False, False, True})

            ' DisplayOption is set before CreateNewSheet is called, so the mode must be assigned
            ' before that call.
            DisplayOption = "MIS_3D_Yearly"
            CreateNewSheet()

            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' A kept pivot sheet is recorded in both tracking lists. Otherwise it is deleted after
            ' CreateNewSheet has run, with alerts turned off so no prompt appears.
            If Chk_PivotResults.Checked = True Then
                Ary_NewSheets.Add(PSheetName)
                Ary_NewSheetsDel.Add(PSheetName)
            ElseIf Chk_PivotResults.Checked = False Then
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
            End If
            ' Clearing the reference means that a failure in the remaining steps no longer deletes
            ' the pivot sheet in the Catch block.
            NewPSheet = Nothing

            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()

            Alignment()
            EndProgressBar()

        Catch ex As Exception
            ' The handler restores alerts and screen updating and removes the partly built sheet,
            ' if one was added, before reporting the error.
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            If NewPSheet IsNot Nothing Then NewPSheet.Delete()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            System.Windows.Forms.MessageBox.Show("Unable to create the MIS-3D Yearly results: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the same steps as MIS_3D_Year, but with weekly date grouping and its own sheet name,
    ''' pivot table name and DisplayOption.
    ''' </summary>
    Private Sub MIS_Weekly()
        processThread.Show("Loading MIS-3D Weekly Results...Please wait...")
        Dim NewPSheet As Object = Nothing
        Try

            Dim PTRngName As Excel.Range

            Dim PTFieldname As String = Nothing
            Dim PTCNField As String = Nothing
            Dim PTValuesfld As String = Nothing
            PTFieldname = Cbo_PrimaryFld.SelectedItem
            PTCNField = Cbo_DateFld.SelectedItem

            Dim Txt_PTName As String = Nothing
            Dim Txt_PT As String = Nothing
            Try
                If ASheetName.Length > 28 Then
                    Txt_PTName = ASheetName.Substring(0, 25)
                    PSheetName = "PT_3D_Weekly"
                    Txt_PT = "3D_Weekly_PT"
                Else
                    PSheetName = "PT_3D_Weekly"
                    Txt_PT = "3D_Weekly_PT"
                End If
            Catch ex As Exception
            End Try

            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' Like the yearly path, the new sheet is placed after ASheetName and becomes active so
            ' it can be renamed.
            NewPSheet = Globals.ThisAddIn.Application.Sheets.Add(Missing.Value, Globals.ThisAddIn.Application.Sheets(ASheetName), Missing.Value, Missing.Value)

            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                ' The name collision fallback is the same as in the yearly path, for example
                ' PT_3D_Weekly_7.
                PSheetName = PSheetName & "_" & Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try

            Globals.ThisAddIn.Application.Application.DisplayAlerts = True

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            PTRngName = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

            '++++++++ PIVOT TABLE SHEET +++++++++++
            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()
            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches.Create(SourceType:=Excel.XlPivotTableSourceType.xlDatabase, SourceData:=PTRngName) _
                .CreatePivotTable(TableDestination:=Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1), TableName:=Txt_PT)

            Dim i As Integer
            'From Group by fields
            For i = 0 To Ary_GrpByFld.Count - 1
                PTFieldname = Ary_GrpByFld.Item(i).ToString
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Txt_PT).PivotFields(PTFieldname)
                    .Orientation = Excel.XlPivotFieldOrientation.xlRowField
                    .Position = i + 1
                End With
            Next

            'From Summarized Fields
            For i = 0 To Chk_SummarizedFlds.CheckedItems.Count - 1
                PTValuesfld = Chk_SummarizedFlds.CheckedItems(i).ToString
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Txt_PT).PivotFields(PTValuesfld)
                    .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                    .Function = Excel.XlConsolidationFunction.xlSum
                    .Position = i + 1
                End With
            Next

            'CountNumber Field
            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(Txt_PT).PivotFields(PTCNField)
                .Orientation = Excel.XlPivotFieldOrientation.xlColumnField
                ' This uses the same position rule as the yearly method: position 1 when only one
                ' field is summed, otherwise position 2.
                If Chk_SummarizedFlds.CheckedItems.Count = 1 Then
                    .Position = 1
                Else
                    .Position = 2
                End If
            End With

            If Chk_SummarizedFlds.CheckedItems.Count = 1 Then
                Globals.ThisAddIn.Application.Range("B2").Select()
            Else
                Globals.ThisAddIn.Application.Range("B3").Select()
            End If

            ' Only the days flag is set and By is 7, so the dates are grouped into seven-day
            ' blocks counted from StartingDateValue rather than into calendar weeks.
            Globals.ThisAddIn.Application.Selection.Group(Start:=StartingDateValue, End:=EndingDateValue, By:=7, Periods:=New Boolean() {False, False, False, True, False, False, False})

            DisplayOption = "MIS_3D_Weekly"
            CreateNewSheet()

            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' When the pivot results option is cleared, the weekly pivot sheet is deleted after
            ' CreateNewSheet, just as the yearly one is.
            If Chk_PivotResults.Checked = True Then
                Ary_NewSheets.Add(PSheetName)
                Ary_NewSheetsDel.Add(PSheetName)
            ElseIf Chk_PivotResults.Checked = False Then
                Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
            End If
            ' After this point a later failure leaves the pivot sheet in place, matching the
            ' yearly path.
            NewPSheet = Nothing

            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()

            Alignment()
            EndProgressBar()

        Catch ex As Exception
            EndProgressBar()
            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' Only the sheet added by this call is deleted on failure; earlier results and the
            ' source sheet are not touched.
            If NewPSheet IsNot Nothing Then NewPSheet.Delete()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            System.Windows.Forms.MessageBox.Show("Unable to create the MIS-3D Weekly results: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class

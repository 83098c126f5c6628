' Turns a source sheet, named by ASheetName, into monthly or quarterly pivot results inside the
' Excel instance the add-in runs in. Each method adds a pivot sheet after the source and builds a
' pivot table over the source's used range. It places Ary_GrpByFld as row fields, the checked
' items of Chk_SummarizedFlds as summed data fields and the Cbo_DateFld field as a column field,
' then groups that field's dates between StartingDateValue and EndingDateValue. It then calls
' CreateNewSheet, keeps or deletes the pivot sheet according to Chk_PivotResults, selects
' ResultShtName and calls Alignment. Both methods share PSheetName, DisplayOption and the sheet
' lists with the rest of the form.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop

Partial Public Class Frm_MIS_3D
    Inherits Form

    ''' <summary>
    ''' Builds a pivot of the source sheet on a new sheet: chosen fields as rows, checked fields
    ''' summed, and the date field grouped by month between StartingDateValue and EndingDateValue.
    ''' Any failure ends in the outer Catch, which closes the progress window, deletes the new pivot
    ''' sheet, turns alerts and screen updating back on and shows the error.
    ''' </summary>
    Private Sub MIS_3D_Months()
        ' The message is shown before the Try, so EndProgressBar closes it on both the success
        ' path and the failure path.
        WINCER_PF.processThread.Show("Loading MIS-3D Monthly Results...Please wait...")
        ' Declared outside the Try so the Catch can still reach the sheet added below.
        Dim NewPSheet As Object = Nothing
        Try
            Dim FieldName As Excel.Range
            Dim GroupByFld As String = Nothing
            Dim DateFld As String = Nothing
            Dim SumField As String = Nothing

            GroupByFld = Cbo_PrimaryFld.SelectedItem
            ' DateFld names the pivot field that becomes the column field and is grouped by
            ' period.
            DateFld = Cbo_DateFld.SelectedItem

            Dim _pivotSheet As String = Nothing
            Dim _pivotTable1 As String = Nothing

            Try
                If ASheetName.Length > 28 Then
                    _pivotSheet = ASheetName.Substring(0, 25)

                    ' Whichever branch runs, the sheet is named PT_3D_Monthly and the table
                    ' 3D_Monthly_PT, and every later pivot lookup goes through _pivotTable1.
                    PSheetName = "PT_3D_Monthly"
                    _pivotTable1 = "3D_Monthly_PT"
                Else
                    PSheetName = "PT_3D_Monthly"
                    _pivotTable1 = "3D_Monthly_PT"
                End If
            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.DisplayAlerts = False

            ' Sheets.Add leaves the new sheet active, and the renaming below works through
            ' ActiveSheet for that reason.
            NewPSheet = Globals.ThisAddIn.Application.Sheets.Add(
                After:=Globals.ThisAddIn.Application.Sheets(ASheetName))

            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                ' Excel rejects a name already used in the workbook, for example a pivot sheet
                ' left by an earlier run. The retry appends the current second, giving names such
                ' as PT_3D_Monthly_37. If that name is taken too, the error goes to the outer
                ' Catch.
                PSheetName = PSheetName & "_" & Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try
            Globals.ThisAddIn.Application.Application.DisplayAlerts = True

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            ' The source sheet is activated first so that UsedRange is read from it. An xlDatabase
            ' source takes the range's first row as the field names.
            FieldName = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

            ' From here on, ActiveSheet means the pivot sheet, so Cells(1, 1) anchors the table at
            ' A1 and PivotTables finds it there.
            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()

            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches().Create(
                SourceType:=Excel.XlPivotTableSourceType.xlDatabase,
                  SourceData:=FieldName
                  ).CreatePivotTable(
                  Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1),
                  _pivotTable1)

            ' Row fields keep the array order, and because pivot positions are 1-based, index 0
            ' goes to Position 1.
            For i = 0 To Ary_GrpByFld.Count - 1
                GroupByFld = Ary_GrpByFld(i).ToString
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(_pivotTable1).PivotFields(GroupByFld)
                    .Orientation = Excel.XlPivotFieldOrientation.xlRowField
                    .Position = i + 1
                End With
            Next i

            ' Each checked item becomes a Sum data field, in checked order.
            For j = 0 To Chk_SummarizedFlds.CheckedItems.Count - 1
                SumField = Chk_SummarizedFlds.CheckedItems(j).ToString
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(_pivotTable1).PivotFields(SumField)
                    .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                    .Function = Excel.XlConsolidationFunction.xlSum
                    .Position = j + 1
                End With
            Next j

            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(_pivotTable1).PivotFields(DateFld)
                .Orientation = Excel.XlPivotFieldOrientation.xlColumnField
                ' With two or more data fields, the pivot also carries a Data field among the
                ' column fields, and the date field is placed second.
                If Chk_SummarizedFlds.CheckedItems.Count = 1 Then
                    .Position = 1
                Else
                    .Position = 2
                End If
            End With

            ' Selection.Group acts on the field of the selected cell. The chosen cell is B2 when
            ' there is one data field and B3 when the data-name row sits above the date items.
            If Chk_SummarizedFlds.CheckedItems.Count = 1 Then
                Globals.ThisAddIn.Application.Range("B2").Select()
            Else
                Globals.ThisAddIn.Application.Range("B3").Select()
            End If
            ' In Range.Group, the Periods flags are ordered seconds, minutes, hours, days, months,
            ' quarters and years. Setting only the fifth flag groups by month, and dates outside
            ' Start to End fall into Excel's before and after groups.
            Globals.ThisAddIn.Application.Selection.Group(Start:=StartingDateValue,
                                                [End]:=EndingDateValue,
                                                Periods:=New Boolean() {False, False, False, False, True, False, False}
                                                  )
            DisplayOption = "MIS_3D_Monthly"
            ' CreateNewSheet runs while the pivot sheet still exists, before it may be deleted
            ' below.
            CreateNewSheet()

            ' Alerts are off so the Delete below does not ask for confirmation.
            Globals.ThisAddIn.Application.DisplayAlerts = False
            If Chk_PivotResults.Checked = True Then
                ' A kept pivot sheet is recorded in both sheet lists under its final name,
                ' including any seconds suffix.
                Ary_NewSheets.Add(PSheetName)
                Ary_NewSheetsDel.Add(PSheetName)
            Else
                If Chk_PivotResults.Checked = False Then
                    Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
                End If
            End If
            ' By now the pivot sheet has been either kept or deleted, so clearing the reference
            ' stops the Catch from deleting it after a later failure.
            NewPSheet = Nothing

            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()

            Alignment()

            EndProgressBar()
        Catch ex As Exception
            EndProgressBar()

            Globals.ThisAddIn.Application.DisplayAlerts = False
            ' NewPSheet is non-Nothing only when the failure happened after Sheets.Add and before
            ' the keep-or-delete step. Alerts are switched off around the Delete to avoid a
            ' prompt.
            If NewPSheet IsNot Nothing Then NewPSheet.Delete()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show("MIS-3D monthly results could not be created: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same steps as MIS_3D_Months, but uses the PT_3D_Quarterly sheet, the
    ''' 3D_Quarterly_PT table and the MIS_3D_Quarterly display option, and groups dates by quarter.
    ''' </summary>
    Private Sub MIS_3D_Quarter()
        WINCER_PF.processThread.Show("Loading MIS-3D Quarterly Results...Please wait...")
        Dim NewPSheet As Object = Nothing
        Try
            Dim FieldName As Excel.Range
            Dim GroupByFld As String = Nothing
            Dim DateFld As String = Nothing
            Dim SumField As String = Nothing

            GroupByFld = Cbo_PrimaryFld.SelectedItem
            DateFld = Cbo_DateFld.SelectedItem

            Dim _pivotSheet As String = Nothing
            Dim _pivotTable1 As String = Nothing

            Try
                If ASheetName.Length > 28 Then
                    _pivotSheet = ASheetName.Substring(0, 25)

                    PSheetName = "PT_3D_Quarterly"
                    _pivotTable1 = "3D_Quarterly_PT"
                Else
                    PSheetName = "PT_3D_Quarterly"
                    _pivotTable1 = "3D_Quarterly_PT"
                End If
            Catch ex As Exception

            End Try

            Globals.ThisAddIn.Application.DisplayAlerts = False

            NewPSheet = Globals.ThisAddIn.Application.Sheets.Add(
                After:=Globals.ThisAddIn.Application.Sheets(ASheetName))

            Try
                PSheetName = PSheetName
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            Catch ex As Exception
                ' As in the monthly method, a name clash gives a seconds suffix, for example
                ' PT_3D_Quarterly_5.
                PSheetName = PSheetName & "_" & Now.Second
                Globals.ThisAddIn.Application.ActiveSheet.Name = PSheetName
            End Try
            Globals.ThisAddIn.Application.Application.DisplayAlerts = True

            Globals.ThisAddIn.Application.Sheets(ASheetName).Activate()
            FieldName = Globals.ThisAddIn.Application.ActiveSheet.UsedRange

            ' The pivot sheet must be active here because the table anchor and the PivotTables
            ' lookups use ActiveSheet.
            Globals.ThisAddIn.Application.Sheets(PSheetName).Activate()

            Globals.ThisAddIn.Application.ActiveWorkbook.PivotCaches().Create(
                SourceType:=Excel.XlPivotTableSourceType.xlDatabase,
                  SourceData:=FieldName
                  ).CreatePivotTable(
                  Globals.ThisAddIn.Application.ActiveSheet.Cells(1, 1),
                  _pivotTable1)

            For i = 0 To Ary_GrpByFld.Count - 1
                GroupByFld = Ary_GrpByFld(i).ToString
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(_pivotTable1).PivotFields(GroupByFld)
                    .Orientation = Excel.XlPivotFieldOrientation.xlRowField
                    .Position = i + 1
                End With
            Next i

            For j = 0 To Chk_SummarizedFlds.CheckedItems.Count - 1
                SumField = Chk_SummarizedFlds.CheckedItems(j).ToString
                With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(_pivotTable1).PivotFields(SumField)
                    .Orientation = Excel.XlPivotFieldOrientation.xlDataField
                    .Function = Excel.XlConsolidationFunction.xlSum
                    .Position = j + 1
                End With
            Next j

            With Globals.ThisAddIn.Application.ActiveSheet.PivotTables(_pivotTable1).PivotFields(DateFld)
                .Orientation = Excel.XlPivotFieldOrientation.xlColumnField
                ' The date field goes to column position 2 once several data fields put the Data
                ' field among the column fields.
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
            ' Only the sixth Periods flag, quarters, is set, so dates between StartingDateValue
            ' and EndingDateValue are grouped into quarters.
            Globals.ThisAddIn.Application.Selection.Group(Start:=StartingDateValue,
                                                [End]:=EndingDateValue,
                                                Periods:=New Boolean() {False, False, False, False, False, True, False}
                                                  )
            DisplayOption = "MIS_3D_Quarterly"
            CreateNewSheet()

            Globals.ThisAddIn.Application.DisplayAlerts = False
            If Chk_PivotResults.Checked = True Then
                Ary_NewSheets.Add(PSheetName)
                Ary_NewSheetsDel.Add(PSheetName)
            Else
                If Chk_PivotResults.Checked = False Then
                    Globals.ThisAddIn.Application.Sheets(PSheetName).Delete()
                End If
            End If
            ' From this point a failure no longer deletes the pivot sheet, which has already been
            ' kept or removed.
            NewPSheet = Nothing

            Globals.ThisAddIn.Application.Sheets(ResultShtName).Select()

            Alignment()

            EndProgressBar()
        Catch ex As Exception
            EndProgressBar()

            Globals.ThisAddIn.Application.DisplayAlerts = False
            If NewPSheet IsNot Nothing Then NewPSheet.Delete()
            Globals.ThisAddIn.Application.DisplayAlerts = True
            Globals.ThisAddIn.Application.ScreenUpdating = True
            MessageBox.Show("MIS-3D quarterly results could not be created: " & ex.Message, "eCAAT", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
